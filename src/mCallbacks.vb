Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' Turns message and status events into output the user sees: message boxes, coloured log lines on
''' whichever main form is active, and a registry timestamp after image downloads finish. Status
''' events are mapped to a colour and then sent to fMain or fMain2, depending on MyActiveForm. When
''' a connection opens, the instance's subscription status is refreshed before its version info is
''' updated.
''' </summary>
Module mCallbacks

    Public Sub Database_Message(ByVal message As String, ByVal isError As Boolean)
        ' Frame 1 is the caller, so the error box is titled with the name of the method that
        ' reported the message.
        Dim sMethod As String = New StackTrace().GetFrame(1).GetMethod().Name
        If isError Then
            MsgBox(message, MsgBoxStyle.Exclamation, sMethod)
            ' The error is raised only after the box is shown, so the caller's own error handling
            ' still sees the failure.
            Err.Raise(600, Application.ProductName, message)
        Else
            MsgBox(message, MsgBoxStyle.Information)
        End If
    End Sub

    Public Sub DoApplicationEvents()
        Application.DoEvents()
    End Sub

    Public Sub API_StatusUpdated(ByVal message As String, ByVal statustype As cAPI.StatusTypes, ByVal referrer As cAPI.StatusReferrers)

        Dim tc As Color
        ' Information maps to RoyalBlue, Warning to Red, and any other status type to Black.
        If statustype = cAPI.StatusTypes.Information Then
            tc = Color.RoyalBlue
        ElseIf statustype = cAPI.StatusTypes.Warning Then
            tc = Color.Red
        Else
            tc = Color.Black
        End If

        If MyActiveForm Is fMain Then
            fMain.UpdateLogStatus(message, tc, referrer)
        Else
            fMain2.UpdateLogStatus(message, tc, referrer)
        End If

    End Sub

    Public Sub ImagePlus_StatusUpdated(ByVal message As String, ByVal statustype As cAPI.StatusTypes)
        API_StatusUpdated(message, statustype, cAPI.StatusReferrers.ImagePlus)
    End Sub

    Public Sub ImagePlus_DownloadImages_Completed()
        ST.LastImagePlusCheck = Now()
        WriteReg("LastImagePlusCheck", ToDateStr(ST.LastImagePlusCheck, "yyyy-MM-dd HH:mm:ss", ""), "Software\BririFen Software\Server Tool")
        If MyActiveForm Is fMain2 Then
            MyActiveForm.SetLastAPIStatus(ToDateStr(ST.LastImagePlusCheck, "ddd d MMM, h:mm tt", ""))
        End If
    End Sub

    Public Sub BririFen_OpenConnection_Completed(ByRef PPInstance As cBririFen)
        PPInstance.Client.SubscriptionStatus = PPInstance.GetSubscriptionDetails("", "")
        PPInstance.UpdateVersionInfo(True)
    End Sub

End Module
