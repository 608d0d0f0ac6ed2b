''' <summary>
''' clsSettings written to and read from a file of the test's own.
''' </summary>
Public Class SettingsTests

    <Fact>
    Public Sub SavedSettingsLoadBackAndAMissingOrBrokenFileGivesDefaults()
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), "pcsgi-settings-" & Guid.NewGuid().ToString("N"))
        Dim strFile As String = Path.Combine(strFolder, "settings.xml")
        Try
            Dim objSettings As New clsSettings()
            objSettings.SQLConnectionString = "Data Source=127.0.0.1,1; Initial Catalog=PCS_DBC1; User ID=sa; Password=x;"
            objSettings.ScheduleType = clsSettings.SyncScheduleType.Schedule
            objSettings.TimeServerPort = 1234
            objSettings.SaveSettings(strFile)

            Dim objLoaded As clsSettings = clsSettings.LoadSettings(strFile)
            Assert.Equal(objSettings.SQLConnectionString, objLoaded.SQLConnectionString)
            Assert.Equal(clsSettings.SyncScheduleType.Schedule, objLoaded.ScheduleType)
            Assert.Equal(1234, objLoaded.TimeServerPort)

            File.WriteAllText(strFile, "<clsSettings><ScheduleType>Weekly</ScheduleType>")
            Assert.Equal(New clsSettings().SQLConnectionString, clsSettings.LoadSettings(strFile).SQLConnectionString)
            Assert.Equal(9999, clsSettings.LoadSettings(Path.Combine(strFolder, "none.xml")).TimeServerPort)
        Finally
            If Directory.Exists(strFolder) Then Directory.Delete(strFolder, True)
        End Try
    End Sub
End Class
