' Keeps the application's settings as public fields with built-in defaults and stores them as XML
' through XmlSerializer. The save overloads write either this instance or a passed one, to
' SettingsFile or to a given path, and create the folder first. The load overloads read the file
' back and fall back to a new default instance when the file is missing or any step throws.
' XmlSerializer creates the object with the parameterless constructor and then sets only the
' elements found in the file, so fields missing from an older file keep their initializer values.
Imports System.Xml.Serialization
<Serializable()> _
Public Class clsSettings
    ''' <summary>
    ''' These initializer values stand only until a loaded settings file supplies its own, which
    ''' replace them during deserialization.
    ''' </summary>
    Public SQLConnectionString As String = "Data Source=192.168.32.114; Initial Catalog=PCS_DBC1; User ID=sa; Password=<password>;"
    Public SQLConnectionStringArticleSortie As String = "Data Source=.\SQLEXPRESS14; Initial Catalog=ArticleSortie; User ID=sa; Password=<password>;"
    
    Public DefaultVendorID As String = "964434"
    Public DefaultGrowerID As String = ""
    Public DefaultFieldID As String = ""
    Public DefaultLabelName As String = "Generic"
    Public DefaultLotNo As String = ""

    ''' <summary>
    ''' XmlSerializer writes the member name, not its number, so renaming a member makes older files
    ''' fail to load, and LoadSettings then returns defaults.
    ''' </summary>
    Public Enum SyncScheduleType As Integer
        Interval = 0
        Schedule = 1
    End Enum

    Public ScheduleType As SyncScheduleType = SyncScheduleType.Interval
    Public LastSynced As String = "04/10/2013 08:10:20 AM"
    Public ScheduleTime As String = "11:00 PM"

    Public ScheduleIntervalInMinute As Integer = 0

    ''' <summary>
    ''' Computed from clsMethods.GetAppPath() each time an instance is constructed; a loaded file
    ''' replaces them with the paths it was saved with.
    ''' </summary>
    Public LoggingFolder As String = clsMethods.GetAppPath() & "\Logs"
    Public DownloadedFolder As String = clsMethods.GetAppPath() & "\Downloaded"
    Public ProccessedFolder As String = clsMethods.GetAppPath() & "\Processed"
    Public FailedFolder As String = clsMethods.GetAppPath() & "\Failed"


    ''' <summary>
    ''' Matches the initial value of the listen-port field in clsTimeServer, whose constructor
    ''' replaces that value with the port passed in.
    ''' </summary>
    Public TimeServerPort As Integer = 9999

    ''' <summary>
    ''' The password that opens General Settings; a site sets its own in the settings file.
    ''' </summary>
    Public AdminPassword As String = "92270088"



    ''' <summary>
    ''' FileMode.Create truncates an existing file. Any failure is passed on to the caller, so a
    ''' caller can tell whether the file was written.
    ''' </summary>
    Public Sub SaveSettings()
        ' The path comes from the shared SettingsFile property, so every instance saves to the
        ' same location on the machine.
        Dim f As New System.IO.FileInfo(SettingsFile)
        If Not f.Directory.Exists Then f.Directory.Create()

        Using fs As New System.IO.FileStream(f.FullName, IO.FileMode.Create)
            Dim xSer As New Xml.Serialization.XmlSerializer(GetType(clsSettings))
            xSer.Serialize(fs, Me)
            fs.Flush()
            fs.Close()
        End Using
    End Sub
    ''' <summary>
    ''' Same steps as the instance overload above, but it serializes the object passed in rather
    ''' than Me.
    ''' </summary>
    Public Shared Sub SaveSettings(ByVal objSettings As clsSettings)
        Dim f As New System.IO.FileInfo(SettingsFile)
        If Not f.Directory.Exists Then f.Directory.Create()

        Using fs As New System.IO.FileStream(f.FullName, IO.FileMode.Create)
            Dim xSer As New Xml.Serialization.XmlSerializer(GetType(clsSettings))
            xSer.Serialize(fs, objSettings)
            fs.Flush()
            fs.Close()
        End Using
    End Sub


    Public Sub SaveSettings(ByVal strPath As String)
        Dim f As New System.IO.FileInfo(strPath)
        If Not f.Directory.Exists Then f.Directory.Create()

        Using fs As New System.IO.FileStream(f.FullName, IO.FileMode.Create)
            Dim xSer As New Xml.Serialization.XmlSerializer(GetType(clsSettings))
            xSer.Serialize(fs, Me)
            fs.Flush()
            fs.Close()
        End Using
    End Sub
    Public Shared Sub SaveSettings(ByVal objSettings As clsSettings, ByVal strPath As String)
        Dim f As New System.IO.FileInfo(strPath)
        If Not f.Directory.Exists Then f.Directory.Create()

        Using fs As New System.IO.FileStream(f.FullName, IO.FileMode.Create)
            Dim xSer As New Xml.Serialization.XmlSerializer(GetType(clsSettings))
            xSer.Serialize(fs, objSettings)
            fs.Flush()
            fs.Close()
        End Using
    End Sub

    ''' <summary>
    ''' A corrupt file, an unreadable file or one holding the wrong root element all give the same
    ''' default instance as a missing file, so the caller cannot tell them apart, and saving
    ''' afterwards replaces the file with those defaults.
    ''' </summary>
    Public Shared Function LoadSettings() As clsSettings
        Try
            Dim f As New System.IO.FileInfo(SettingsFile)
            ' Because this runs inside the Try, a folder that cannot be created also ends in the
            ' default instance.
            If Not f.Directory.Exists Then f.Directory.Create()

            If f.Exists Then
                ' Opened for read only, so a file the process may only read still loads.
                Using fs As New IO.FileStream(f.FullName, IO.FileMode.Open, IO.FileAccess.Read)
                    Dim xSer As New Xml.Serialization.XmlSerializer(GetType(clsSettings))
                    ' Deserialize throws InvalidOperationException when the XML does not match
                    ' clsSettings, and the Catch below turns that into defaults.
                    Dim objSettings As clsSettings = CType(xSer.Deserialize(fs), clsSettings)
                    fs.Close()

                    Return objSettings
                End Using
            Else
                Return New clsSettings()
            End If

        Catch ex As Exception
            Dim objSettings As New clsSettings()

            Return objSettings
        End Try

    End Function

    Public Shared Function LoadSettings(ByVal strPath As String) As clsSettings
        Try
            Dim f As New System.IO.FileInfo(strPath)
            If Not f.Directory.Exists Then f.Directory.Create()

            If f.Exists Then
                Using fs As New IO.FileStream(f.FullName, IO.FileMode.Open, IO.FileAccess.Read)
                    Dim xSer As New Xml.Serialization.XmlSerializer(GetType(clsSettings))
                    Dim objSettings As clsSettings = CType(xSer.Deserialize(fs), clsSettings)
                    fs.Close()

                    Return objSettings
                End Using
            Else
                Return New clsSettings()
            End If

        Catch ex As Exception
            Return New clsSettings()
        End Try

    End Function

    ''' <summary>
    ''' CommonApplicationData is shared by all users of the machine, so every user reads and writes
    ''' the one settings.xml under it.
    ''' </summary>
    Public Shared ReadOnly Property SettingsFile() As String
        Get
            Return System.IO.Path.Combine( _
                    System.IO.Path.Combine(Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData), "Valtatia\Orchardvale"), _
                    "settings.xml")
        End Get
    End Property
End Class
