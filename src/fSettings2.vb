' A settings form that edits the probe interval, the quoting software and that software's sync and
' image paths, storing each value in Settings and writing it through IniFile under "Server Tool".
' On load it fills the software list from QS fields that fMain2.SupportedQS contains, applies
' default paths, then restores the stored paths. The IsLoading flag lets selection handlers fire
' during load without wiping saved paths. Choosing another software clears the paths and applies
' defaults, and closing validates and saves them.
Imports System.ComponentModel
Imports System.Reflection

Public Class fSettings2

    ''' <summary>
    ''' True only while the Load handler runs, so ResetAppPaths ignores selections made in code
    ''' during load.
    ''' </summary>
    Private IsLoading As Boolean

    Private Sub fSettings2_Load(sender As Object, e As EventArgs) Handles Me.Load
        IsLoading = True
        ' Setting SelectedIndex fires lstProbeInterval_SelectedIndexChanged, which writes the
        ' interval back; FindString gives -1 when no item starts with the stored text.
        lstProbeInterval.SelectedIndex = lstProbeInterval.FindString(Settings.ProbeInterval)

        'Trying to set the index rather than hardcode the item as text
        Dim qsType As Type = GetType(QS)
        ' Each field value is read with GetValue and added only if fMain2.SupportedQS contains it,
        ' so the list keeps the order of the QS fields.
        Dim fields() As FieldInfo = qsType.GetFields()
        For Each field As FieldInfo In fields
            If fMain2.SupportedQS.Contains(field.GetValue(qsType)) Then
                lstQuotingSoftware.Items.Add(field.GetValue(qsType))
            End If
        Next
        ' This fires lstQuotingSoftware_SelectedIndexChanged, which saves the choice, but its
        ' ResetAppPaths call does nothing because IsLoading is still True.
        lstQuotingSoftware.SelectedIndex = lstQuotingSoftware.FindString(Settings.QuotingSoftware)
        ' Runs before the two text boxes are filled, so stored paths replace any default it sets.
        SetDefaultAppPaths()
        txtSyncPath.Text = Settings.QuotingSoftwareSyncPath
        txtImagePath.Text = Settings.QuotingSoftwareImagePath

        lblClientCode.Text = Client.Code
        IsLoading = False
    End Sub

    Private Sub fSettings2_Close(sender As Object, e As CancelEventArgs) Handles Me.Closing
        'here in case we need to check things before closing
        If lstQuotingSoftware.SelectedItem <> "" AndAlso lstQuotingSoftware.Text <> QS.Quotimation Then
            If txtSyncPath.Text = "" Or txtImagePath.Text = "" Then
                Dim msg As String = ""
                If txtSyncPath.Text = "" Then
                    msg &= "You must set a sync path"
                End If
                If txtImagePath.Text = "" Then
                    ' A line break is added only when the sync message exists, so both missing
                    ' gives two lines.
                    msg &= IIf(msg = "", "", vbNewLine) & "You must set an image path"
                End If

                MsgBox(msg)
                ' Cancelling keeps the form open so the user can fill in the paths.
                e.Cancel = True
            End If
        End If

        Settings.QuotingSoftwareSyncPath = txtSyncPath.Text
        IniFile.WriteValue("Server Tool", "QuotingSoftwareSyncPath", Settings.QuotingSoftwareSyncPath)

        Dim newImagePath As String = txtImagePath.Text
        ' Appends a trailing backslash, e.g. "C:\Img" becomes "C:\Img\"; an empty path stays
        ' empty.
        If newImagePath <> "" AndAlso newImagePath.Chars(newImagePath.Length - 1) <> "\" Then
            newImagePath += "\"
        End If
        Settings.QuotingSoftwareImagePath = newImagePath
        IniFile.WriteValue("Server Tool", "QuotingSoftwareImagePath", Settings.QuotingSoftwareImagePath)
    End Sub

    ''' <summary>
    ''' Reset the App Paths based on the selected software
    ''' </summary>
    ''' <param name="setDefaults">Sets whether or not the paths get defaults set for the software, or just make sure they are empty</param>
    Private Sub ResetAppPaths(Optional setDefaults As Boolean = False)
        If Not IsLoading Then       'We only want to wipe out the settings if it's a user action, not just loading
            txtSyncPath.Text = ""
            txtImagePath.Text = ""
            Settings.QuotingSoftwareImagePath = ""
            IniFile.WriteValue("Server Tool", "QuotingSoftwareImagePath", Settings.QuotingSoftwareImagePath)
            Settings.QuotingSoftwareSyncPath = ""
            IniFile.WriteValue("Server Tool", "QuotingSoftwareSyncPath", Settings.QuotingSoftwareSyncPath)

            ' Both sync buttons are hidden here; SetDefaultAppPaths shows them again only for the
            ' software that browses for a sync file.
            btnClearSyncPath.Visible = False
            btnSyncPath.Visible = False

            If lstQuotingSoftware.SelectedItem = "" Then
                pnlSyncPath.Enabled = False
                pnlImagePath.Enabled = False
            Else
                pnlSyncPath.Enabled = True
                pnlImagePath.Enabled = True
                If setDefaults Then
                    SetDefaultAppPaths()
                End If
            End If
        End If
    End Sub

    Private Sub SetDefaultAppPaths()
        pnlImagePath.Enabled = True
        pnlSyncPath.Enabled = True
        ' The first case shows sync browsing and disables the image panel, the second fills a
        ' pipe-separated default sync value and shows image buttons, and any other value clears
        ' and disables both panels.
        Select Case lstQuotingSoftware.Text
            Case QS.AutoQuote
                toggleSyncButtons(True)
                toggleImageButtons(False)
                pnlImagePath.Enabled = False
            Case QS.FlexiQuote
                txtSyncPath.Text = "SQLNCLI|localhost|1433|PANELSQL|PnlSql|sa|YOUR_PASSWORD"
                toggleSyncButtons(False)
                toggleImageButtons(True)
            Case Else
                txtSyncPath.Text = ""
                txtImagePath.Text = ""
                pnlImagePath.Enabled = False
                pnlSyncPath.Enabled = False
        End Select
    End Sub


    Private Sub btnImagePath_Click(sender As Object, e As EventArgs) Handles btnImagePath.Click
        Dim f As New FolderBrowserDialog
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtImagePath.Text = f.SelectedPath
        End If
    End Sub

    Private Sub toggleSyncButtons(showButtons As Boolean)
        btnSyncPath.Visible = showButtons
        btnClearSyncPath.Visible = showButtons
    End Sub
    Private Sub btnSyncPath_Click(sender As Object, e As EventArgs) Handles btnSyncPath.Click
        Select Case lstQuotingSoftware.Text
            Case QS.AutoQuote
                Dim f As New OpenFileDialog
                If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' The sync path is the folder of the chosen file, and the image path is that
                    ' text plus "Images"; both inputs are disabled until the clear button
                    ' re-enables them.
                    txtSyncPath.Text = GetPathOnly(f.FileName)
                    txtSyncPath.Enabled = False

                    txtImagePath.Text = txtSyncPath.Text() & "Images"
                    pnlImagePath.Enabled = False
                End If
        End Select
    End Sub

    Private Sub lstProbeInterval_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstProbeInterval.SelectedIndexChanged
        ' The interval is converted by ToInt, stored, then written at once.
        Settings.ProbeInterval = ToInt(lstProbeInterval.Text)
        IniFile.WriteValue("Server Tool", "ProbeInterval", Settings.ProbeInterval)
    End Sub

    Private Sub lstQuotingSoftware_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstQuotingSoftware.SelectedIndexChanged
        Settings.QuotingSoftware = lstQuotingSoftware.SelectedItem
        IniFile.WriteValue("Server Tool", "QuotingSoftware", Settings.QuotingSoftware)
        ' Passing True makes ResetAppPaths apply the new software's defaults after clearing the
        ' old paths.
        ResetAppPaths(True)
    End Sub

    Private Sub btnClearSyncPath_Click(sender As Object, e As EventArgs) Handles btnClearSyncPath.Click
        txtSyncPath.Text = ""
        txtImagePath.Text = ""
        ' Undoes the disabling done by btnSyncPath_Click so the user can type paths again.
        txtSyncPath.Enabled = True
        txtImagePath.Enabled = True
    End Sub

    Private Sub toggleImageButtons(showButtons As Boolean)
        btnImagePath.Visible = showButtons
        btnClearImagePath.Visible = showButtons
    End Sub

End Class
