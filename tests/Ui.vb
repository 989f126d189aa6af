Imports System.Reflection
Imports System.Threading

' Runs test code on one UI thread (the program's default form instances are per thread) and
' answers the message boxes, input boxes and file dialogs that the program opens.
Public Module Ui

    ''' <summary>
    ''' Holds the actions queued by Run. The UI thread takes them one at a time, in the order added.
    ''' </summary>
    Private ReadOnly Work As New System.Collections.Concurrent.BlockingCollection(Of Action)
    Private UiThread As Thread
    Public ReadOnly Answers As New Queue(Of Object)
    Public ReadOnly Shown As New List(Of String)
    Private WithEvents Watcher As System.Windows.Forms.Timer

    ' Runs the action on the UI thread and waits for it; its exception is thrown here
    Public Sub Run(ByVal oAction As Action)
        ' The thread is made on the first Run and reused after that, so every test's forms live on
        ' it. Being STA, it can host Windows Forms dialogs; as a background thread, it does not
        ' keep the test process alive.
        If UiThread Is Nothing Then
            UiThread = New Thread(Sub()
                                      ' The timer is created on the UI thread, so its Tick runs
                                      ' there whenever messages are pumped, such as inside a modal
                                      ' dialog's own loop or during Pump.
                                      Watcher = New System.Windows.Forms.Timer With {.Interval = 100, .Enabled = True}
                                      For Each a As Action In Work.GetConsumingEnumerable()
                                          a()
                                      Next
                                  End Sub)
            UiThread.SetApartmentState(ApartmentState.STA)
            UiThread.IsBackground = True
            UiThread.Start()
        End If
        Dim oError As Exception = Nothing
        Using done As New ManualResetEvent(False)
            ' The action's exception is caught and kept, and done is set either way, so the
            ' waiting caller is released even when the action throws.
            Work.Add(Sub()
                         Try
                             oAction()
                         Catch ex As Exception
                             oError = ex
                         End Try
                         done.Set()
                     End Sub)
            done.WaitOne()
        End Using
        ' The new exception carries the same message, with the original as its inner exception.
        If oError IsNot Nothing Then Throw New Exception(oError.Message, oError)
    End Sub

    ' Queues the answers for the next dialogs: a MsgBoxResult for a message box, a string for an input box or a file dialog
    Public Sub Answer(ByVal ParamArray oAnswers() As Object)
        ' Clearing Shown too means Shown lists only the dialogs opened after this call. Answer()
        ' with no arguments just resets both.
        Answers.Clear()
        Shown.Clear()
        For Each o In oAnswers
            Answers.Enqueue(o)
        Next
    End Sub

    Public Function CallPrivate(ByVal oTarget As Object, ByVal sName As String, ByVal ParamArray oArgs() As Object) As Object
        ' Finds a public or non-public instance method by name. A name that matches none leaves m
        ' Nothing, and the Invoke call then throws.
        Dim m As MethodInfo = oTarget.GetType().GetMethod(sName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        Return m.Invoke(oTarget, oArgs)
    End Function

    Public Sub Pump(Optional ByVal iMilliseconds As Integer = 300)
        ' Calls DoEvents about every 10 ms until the time is up, 300 ms by default, so timers and
        ' the dialog watcher get to run.
        Dim dtEnd As Date = Now.AddMilliseconds(iMilliseconds)
        While Now < dtEnd
            Application.DoEvents()
            Thread.Sleep(10)
        End While
    End Sub

    Private Sub Watcher_Tick(sender As Object, e As EventArgs) Handles Watcher.Tick
        ' The open forms are copied to a list first, because closing a dialog changes
        ' Application.OpenForms.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            Dim sType As String = f.GetType.FullName
            ' Only modal forms count as dialogs to answer. Non-modal forms are left open.
            If Not f.Modal Then Continue For
            Shown.Add(String.Join(" | ", AllText(f)))
            ' With no queued answer, the dialog gets Nothing and is cancelled.
            Dim oAnswer As Object = If(Answers.Count > 0, Answers.Dequeue(), Nothing)
            Console.WriteLine("DIALOG " & sType & ": " & Shown.Last & " -> " & ToStr(oAnswer))
            CloseDialog(f, oAnswer)
        Next
    End Sub

    Private Function AllText(ByVal c As Control) As List(Of String)
        Dim l As New List(Of String)
        ' Collects the control's own text, then its non-empty string fields, then each child's,
        ' depth first. Joined with " | ", a message box gives "title | message".
        If c.Text <> "" Then l.Add(c.Text)
        ' A message box draws its text itself and keeps it in a field of its own
        For Each fi As FieldInfo In c.GetType.GetFields(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly)
            If fi.FieldType Is GetType(String) AndAlso fi.GetValue(c) <> "" Then l.Add(fi.GetValue(c))
        Next
        For Each child As Control In c.Controls
            l.AddRange(AllText(child))
        Next
        Return l
    End Function

    Private Sub CloseDialog(ByVal f As Form, ByVal oAnswer As Object)
        ' A string for a DialogForm is a file name. It goes into the editable combo box, and then
        ' Save or Open is clicked.
        If TypeOf oAnswer Is String AndAlso f.GetType.Name = "DialogForm" Then
            FindControls(f).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = oAnswer
            FindControls(f).OfType(Of Button).First(Function(b) b.Text = "Save" Or b.Text = "Open").PerformClick()
        ElseIf TypeOf oAnswer Is String Then
            ' Any other string fills the first text box of an input box, or else its first combo
            ' box, and the dialog closes with OK.
            Dim box As Control = FindControls(f).OfType(Of TextBox).FirstOrDefault
            If box Is Nothing Then box = FindControls(f).OfType(Of ComboBox).FirstOrDefault
            If box IsNot Nothing Then box.Text = oAnswer
            f.DialogResult = DialogResult.OK
        ElseIf TypeOf oAnswer Is MsgBoxResult Then
            ' MsgBoxResult and DialogResult share their numbers (No is 7 in both, for example), so
            ' the integer cast keeps the chosen button.
            f.DialogResult = CType(oAnswer, Integer)
        Else
            f.DialogResult = DialogResult.Cancel
        End If
    End Sub

    ''' <summary>
    ''' Lists every descendant control, each parent before its own children.
    ''' </summary>
    Private Function FindControls(ByVal c As Control) As List(Of Control)
        Dim l As New List(Of Control)
        For Each child As Control In c.Controls
            l.Add(child)
            l.AddRange(FindControls(child))
        Next
        Return l
    End Function

End Module
