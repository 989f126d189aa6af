' Shows entries from a Windows event log in a rich text box: on load it appends up to the last 101
' existing entries, then appends each new entry as it is written. Live entries arrive through
' EntryWritten and are re-raised as a private event. That event is handled by the same method that
' loads the backlog, and that method moves the work onto the UI thread with Invoke. Two checkboxes
' mirror boolean settings stored in the INI file under "Server Tool". The log is closed when the
' form closes.
Imports System.ComponentModel
Imports System.Drawing.Color

Public Class fEventLog

	'=======================================================================================================
	' Variable definitions
	'=======================================================================================================
	Private Const EventLogName As String = "Planning Plus Software"
	Private MyEventLog As EventLog
	Private Delegate Sub AddEntryToLogDelegate(ByVal logEntry As EventLogEntry)
	Private Event EventLogEntryWritten(ByVal logEntry As EventLogEntry)

	'=======================================================================================================
	' Form events
	'=======================================================================================================
	Private Sub fEventLog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		txtLog.Dock = DockStyle.Fill
		' Both settings default to False; setting Checked here raises CheckedChanged, which writes
		' the same value back.
		chkLogAll.Checked = CBool(IniFile.GetValue("Server Tool", "LogAll", False))
		chkDebugMode.Checked = CBool(IniFile.GetValue("Server Tool", "DebugMode", False))

		If EventLog.SourceExists(EventLogName) Then
			txtLog.Text = "Connecting to event log source 'Planning Plus Software'" + vbCrLf
			MyEventLog = New EventLog(EventLogName)
			AddHandler MyEventLog.EntryWritten, AddressOf MyEventLog_EntryWritten

			Dim nEntries As Integer = MyEventLog.Entries.Count
			If nEntries > 0 Then
				' Takes the last 101 entries: with 250 entries, index runs 150 to 250, reading
				' Entries(149) to Entries(249); with 30 entries, indexStart becomes 1 and all 30
				' are read.
				Dim indexStart As Integer = nEntries - 100
				If indexStart < 1 Then 
					indexStart = 1
				End If
				For index As Integer = indexStart To nEntries
					AddEntryToLog(MyEventLog.Entries(index - 1))
				Next
			End If

			' Live notifications start only after the backlog is appended, so history and new
			' entries are not mixed in the box.
			MyEventLog.EnableRaisingEvents = True
		Else
			txtLog.Text = "Could not connect to event log source 'Planning Plus Software'"
		End If
	End Sub

	Private Sub fEventLog_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
		If MyEventLog IsNot Nothing Then
			MyEventLog.Close()
		End If
	End Sub

	Private Sub MyEventLog_EntryWritten(ByVal sender As Object, ByVal e As EntryWrittenEventArgs)
		RaiseEvent EventLogEntryWritten(e.Entry)
	End Sub

	''' <summary>
	''' Runs on the UI thread for the backlog and on a worker thread for live entries; Invoke
	''' re-enters it on the UI thread and blocks the caller until the text is appended.
	''' </summary>
	Private Sub AddEntryToLog(ByVal logEntry As EventLogEntry) Handles Me.EventLogEntryWritten
		If InvokeRequired Then
			Invoke(New AddEntryToLogDelegate(AddressOf AddEntryToLog), logEntry)
		Else
			Dim entryColor As Color
			If logEntry.EntryType = EventLogEntryType.Error Then
				entryColor = Red
			Else If logEntry.EntryType = EventLogEntryType.Warning Then
				entryColor = Chocolate
			Else
				entryColor = Black
			End If

			' Selection formatting is set before each AppendText so the text gets it: a dark gray
			' timestamp at no indent, then the message in its type color, indented 20.
			With txtLog
				.SelectionColor = DarkGray
				.SelectionIndent = 0
				.SelectionHangingIndent = 0
				.AppendText(mCyvezaConverter.ToDateStr(logEntry.TimeWritten, "dd-MM-yyyy h:mm:ss tt", "") + vbCrLf)
				.SelectionColor = entryColor
				.SelectionFont = New Font(.SelectionFont, FontStyle.Regular)
				.SelectionIndent = 20
				.SelectionHangingIndent = 20
				.AppendText(logEntry.Message + vbCrLf)
				If Not chkPauseAutoScroll.Checked Then
					.ScrollToCaret() 
				End If
			End With
		End If
	End Sub

	'=======================================================================================================
	' Form controls
	'=======================================================================================================
	Private Sub chkLogAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkLogAll.CheckedChanged
		IniFile.WriteValue("Server Tool", "LogAll", chkLogAll.Checked)
	End Sub

	Private Sub chkDebugMode_CheckedChanged(sender As Object, e As EventArgs) Handles chkDebugMode.CheckedChanged
		IniFile.WriteValue("Server Tool", "DebugMode", chkDebugMode.Checked)
	End Sub

End Class
