''' <summary>
''' A settings form that fills its controls from Settings and BririFen.AppVar, then saves each edit
''' at once to Settings and to the "Server Tool" section of the INI file. The load handler calls
''' RefreshInfo first and only then sets FormLoaded, so most change handlers skip saving while the
''' controls are being filled. Database and quoting-software details are shown as read-only labels.
''' </summary>
Public Class fSettings
	''' <summary>
	''' Stays False until RefreshInfo has filled the controls; the change handlers test it before
	''' writing.
	''' </summary>
	Private FormLoaded As Boolean

	Private Sub fSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		RefreshInfo()

		FormLoaded = True
	End Sub

	''' <summary>
	''' Setting control values here raises their change events, so calling this again after load
	''' writes the same values back to the INI file.
	''' </summary>
	Sub RefreshInfo()
		With BririFen.AppVar

			dtNextCheck.Value = Settings.UpdateCheckTime
			chkCheckOnStartup.Checked = Settings.UpdateCheckStartup

			chkAutoBackup.Checked = Settings.BackupEnabled

			chkBackupMon.Checked = Settings.BackupDay("Mon")
			chkBackupTue.Checked = Settings.BackupDay("Tue")
			chkBackupWed.Checked = Settings.BackupDay("Wed")
			chkBackupThu.Checked = Settings.BackupDay("Thu")
			chkBackupFri.Checked = Settings.BackupDay("Fri")
			chkBackupSat.Checked = Settings.BackupDay("Sat")
			chkBackupSun.Checked = Settings.BackupDay("Sun")

			dtBackupTime.Value = Settings.BackupTime

			numBackupRetention.Value = Settings.BackupRetention


			' FindString picks the first item whose text begins with the value and returns -1 when
			' none does, which leaves the list with no selection.
			lstProbeInterval.SelectedIndex = lstProbeInterval.FindString(Settings.ProbeInterval)
			lstTrackPeriod.SelectedIndex = lstTrackPeriod.FindString(Settings.PushToTrackPlusInterval)

			' Shown as address,port \ instance, for example a port of 1433 gives "host,1433 \
			' instance".
			lblSQLHost.Text = .DB.ServerAddress & "," & .DB.ServerPort & " \ " & .DB.ServerInstance
			lblSQLDatabase.Text = .DB.ServerDatabaseName
			' Empty values are shown as "Not set" rather than a blank label.
			lblQuotingSoftware.Text = IIf(.QuotingSoftware <> "", .QuotingSoftware, "Not set")
			lblQuotingSoftwareImagePath.Text = IIf(.QuotingSoftwareImagePath <> "", .QuotingSoftwareImagePath, "Not set")
		End With
	End Sub


	Private Sub dtNextCheck_ValueChanged(sender As Object, e As EventArgs) Handles dtNextCheck.ValueChanged
		If FormLoaded = True Then
			Settings.UpdateCheckTime = dtNextCheck.Value
			' Only the time of day is saved, as 24-hour text, so 2:30 PM is stored as "14:30".
			IniFile.WriteValue("Server Tool", "UpdateCheckTime", ToDateStr(Settings.UpdateCheckTime, "HH:mm", ""))
		End If
	End Sub

	Private Sub chkCheckOnStartup_CheckedChanged(sender As Object, e As EventArgs) Handles chkCheckOnStartup.CheckedChanged
		If FormLoaded = True Then
			Settings.UpdateCheckStartup = chkCheckOnStartup.Checked
			IniFile.WriteValue("Server Tool", "UpdateCheckStartup", Settings.UpdateCheckStartup.ToString)
		End If
	End Sub

	Private Sub chkAutoBackup_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoBackup.CheckedChanged
		If FormLoaded = True Then
			Settings.BackupEnabled = chkAutoBackup.Checked
			IniFile.WriteValue("Server Tool", "BackupEnabled", Settings.BackupEnabled.ToString)
		End If
	End Sub

	''' <summary>
	''' A single handler serves all seven day boxes; the box caption is both the BackupDay key and
	''' the INI key suffix, so a "Mon" caption writes key "BackupMon".
	''' </summary>
	Private Sub BackupDay_CheckedChanged(sender As Object, e As EventArgs) Handles chkBackupMon.CheckedChanged, chkBackupTue.CheckedChanged, chkBackupWed.CheckedChanged, chkBackupThu.CheckedChanged, chkBackupFri.CheckedChanged, chkBackupSat.CheckedChanged, chkBackupSun.CheckedChanged
		Dim chk As CheckBox = sender
		Settings.BackupDay(chk.Text) = chk.Checked
		IniFile.WriteValue("Server Tool", "Backup" & chk.Text, Settings.BackupDay(chk.Text).ToString)
	End Sub

	Private Sub dtBackupTime_ValueChanged(sender As Object, e As EventArgs) Handles dtBackupTime.ValueChanged
		If FormLoaded = True Then
			Settings.BackupTime = dtBackupTime.Value
			IniFile.WriteValue("Server Tool", "BackupTime", ToDateStr(Settings.BackupTime, "HH:mm", ""))
		End If
	End Sub

	Private Sub numBackupRetention_ValueChanged(sender As Object, e As EventArgs) Handles numBackupRetention.ValueChanged
		If FormLoaded = True Then
			Settings.BackupRetention = numBackupRetention.Value
			IniFile.WriteValue("Server Tool", "BackupRetention", Settings.BackupRetention)
		End If
	End Sub

	Private Sub lstProbeInterval_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstProbeInterval.SelectedIndexChanged
		If FormLoaded = True Then
			' The item text is passed through ToInt, so list items must be text that ToInt can
			' turn into a number.
			Settings.ProbeInterval = ToInt(lstProbeInterval.Text)
			IniFile.WriteValue("Server Tool", "ProbeInterval", Settings.ProbeInterval)
		End If
	End Sub

	Private Sub lstTrackPeriod_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstTrackPeriod.SelectedIndexChanged
		If FormLoaded = True Then
			Settings.PushToTrackPlusInterval = ToInt(lstTrackPeriod.Text)
			' The INI key name differs from the property name, so both must stay in step with the
			' code that reads them.
			IniFile.WriteValue("Server Tool", "PushTrackerDataInterval", Settings.PushToTrackPlusInterval)
		End If
	End Sub

End Class
