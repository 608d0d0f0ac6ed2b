''' <summary>
''' Settings dialog that copies the shared global settings into its controls on load, edits numeric
''' fields through a modal keypad, and writes values back only when Save passes its checks. Load
''' reads and Save writes the same shared state, g_AppSettings and g_strDefaultVendorID. The
''' database buttons open a connection dialog and restart the application when it returns Yes.
''' </summary>
Public Class frmSettings

    Private Sub frmSettings_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        txtVendorID.Text = g_strDefaultVendorID
        txtTimeServerPort.Text = CStr(g_AppSettings.TimeServerPort)
        ' Today's date is joined to the stored time string to give the picker a full DateTime.
        ' Only the time part matters, since Save writes back just "hh:mm tt". DateTime.Parse
        ' throws if the stored text is not a readable time.
        dtpScheduleAt.Value = DateTime.Parse(DateTime.Now.ToShortDateString() & " " & g_AppSettings.ScheduleTime)
        numScheduleEvery.Value = CDec(g_AppSettings.ScheduleIntervalInMinute)
        ' Any schedule type other than Schedule selects the interval option.
        If (g_AppSettings.ScheduleType = clsSettings.SyncScheduleType.Schedule) Then
            rdbScheduleAt.Checked = True
        Else
            rdbScheduleEvery.Checked = True
        End If
    End Sub

    Private Sub txtVendorID_Click(sender As System.Object, e As System.EventArgs) Handles txtVendorID.Click
        Dim objTextbox As TextBox = txtVendorID
        Using frmKeypadNumeric As New frmKeypadNumeric("Please enter Vendor ID:", objTextbox.Text, True)
            ' The textbox changes only on OK, so cancelling the keypad keeps the previous text.
            If frmKeypadNumeric.ShowDialog = Windows.Forms.DialogResult.OK Then
                objTextbox.Text = CStr(frmKeypadNumeric.Value)
            End If
        End Using
    End Sub
    Private Sub txtTimeServerPort_Click(sender As System.Object, e As System.EventArgs) Handles txtTimeServerPort.Click
        Dim objTextbox As TextBox = txtTimeServerPort
        Using frmKeypadNumeric As New frmKeypadNumeric("Please enter Time Server Port:", objTextbox.Text, True)
            If frmKeypadNumeric.ShowDialog = Windows.Forms.DialogResult.OK Then
                objTextbox.Text = CStr(frmKeypadNumeric.Value)
            End If
        End Using
    End Sub

    Private Sub btnPCSDatabase_Click(sender As System.Object, e As System.EventArgs) Handles btnPCSDatabase.Click
        Dim objfrmDatabaseConnection As New frmDatabaseConnection(True)
        ' The restart happens only on Yes; any other dialog result leaves the application running
        ' unchanged.
        If objfrmDatabaseConnection.ShowDialog() = DialogResult.Yes Then
            clsMethods.ShowMessage("The application is going to restart now.", "Information", False)
            Application.Restart()
        End If
    End Sub

    Private Sub btnGraderDatabase_Click(sender As System.Object, e As System.EventArgs) Handles btnGraderDatabase.Click
        Dim objfrmDatabaseConnection As New frmDatabaseConnection(False)
        If objfrmDatabaseConnection.ShowDialog() = DialogResult.Yes Then
            clsMethods.ShowMessage("The application is going to restart now.", "Information", False)
            Application.Restart()
        End If
    End Sub

    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click
        Dim strVendorID As String = txtVendorID.Text.Trim()
        Dim strTimeServerPort As String = txtTimeServerPort.Text.Trim()
        ' Only emptiness is checked here, and only the first failing field gets a message per
        ' click.
        If (strVendorID.Length = 0) Then
            clsMethods.ShowMessage("Please enter Vendor ID!", "Information", False)
        ElseIf (strTimeServerPort.Length = 0) Then
            clsMethods.ShowMessage("Please enter Time Server Port!", "Information", False)
        Else
            ' The time is kept in 12-hour form with AM/PM, so 14:30 is stored as "02:30 PM", which
            ' Load parses back.
            g_AppSettings.ScheduleTime = dtpScheduleAt.Value.ToString("hh:mm tt")
            g_AppSettings.ScheduleIntervalInMinute = CInt(numScheduleEvery.Value)
            If rdbScheduleAt.Checked Then
                g_AppSettings.ScheduleType = clsSettings.SyncScheduleType.Schedule
            Else
                g_AppSettings.ScheduleType = clsSettings.SyncScheduleType.Interval
            End If
            ' In-memory settings are changed before SaveSettings runs, so they stay changed even
            ' if saving throws.
            g_strDefaultVendorID = strVendorID
            g_AppSettings.DefaultVendorID = g_strDefaultVendorID
            g_AppSettings.TimeServerPort = CInt(strTimeServerPort)
            Try
                ' The form closes only after a successful save. On an exception it stays open so
                ' the user can retry.
                g_AppSettings.SaveSettings()
                clsMethods.ShowMessage("Saved Successfully!", "Information", False)
                Close()
            Catch ex As Exception
                clsMethods.ShowMessage(ex.Message, "Error", False)
            End Try
        End If
    End Sub

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub
End Class
