' Appends timestamped, tab-separated lines to a daily text log under the application's base
' directory. The constructor stores a folder and a file-name prefix. Each WriteEvent call gets
' today's path from GetLogFile, which creates the folder if it is missing, then writes one line in
' append mode and closes the file.
Imports System
Imports System.IO

Public Class clsLogging
    Private m_strLoggingFolderPath As String
    Private m_strLoggingFileName As String

    Public Sub New(ByVal strLoggingFolderPath As String, ByVal strLoggingFileName As String)
        m_strLoggingFolderPath = strLoggingFolderPath
        m_strLoggingFileName = strLoggingFileName
    End Sub

    ''' <summary>
    ''' Function for writing to log file
    ''' </summary>
    Public Sub WriteEvent(ByVal msg As String, Optional ByVal logType As System.Diagnostics.EventLogEntryType = EventLogEntryType.Error)
        Try
            Dim strFileName As String = Me.GetLogFile(m_strLoggingFolderPath)
            ' Append mode creates the file on the day's first write and adds to its end after
            ' that, and the Using blocks flush and release it on every call.
            Using fs As New FileStream(strFileName, FileMode.Append, FileAccess.Write)
                Using sw As New StreamWriter(CType(fs, Stream))
                    sw.WriteLine(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & vbTab & logType.ToString & vbTab & msg)
                End Using
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Works like the first overload, but logs under the given subfolder instead of the one passed
    ''' to the constructor.
    ''' </summary>
    Public Sub WriteEvent(ByVal msg As String, ByVal strSubFolder As String, Optional ByVal logType As System.Diagnostics.EventLogEntryType = EventLogEntryType.Error)
        Try
            Dim strFileName As String = Me.GetLogFile(strSubFolder)
            Using fs As New FileStream(strFileName, FileMode.Append, FileAccess.Write)
                Using sw As New StreamWriter(CType(fs, Stream))
                    sw.WriteLine(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & vbTab & logType.ToString & vbTab & msg)
                End Using
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function GetLogFile(ByVal strSubFolder As String) As String
        Dim strReturn As String = ""

        Dim strFolderPath As String = System.IO.Path.Combine(System.AppDomain.CurrentDomain.BaseDirectory, strSubFolder)

        If Not System.IO.Directory.Exists(strFolderPath) Then
            System.IO.Directory.CreateDirectory(strFolderPath)
        End If

        ' The name is the prefix, then today's date as year_month_day, then .txt, so each day
        ' starts a new file.
        strReturn = System.IO.Path.Combine(strFolderPath, m_strLoggingFileName & Format(Today, "yyyy_MM_dd").ToString & ".txt")

        Return strReturn
    End Function

End Class
