' Shared helpers for the printer code: a modal message box, text wrapping, lenient parsing with
' fallback values, CSV building and writing, file and folder housekeeping, FTP transfer through
' Chilkat Ftp2, reachability checks, and connection-string parsing. A typical path takes a
' DataTable through ExportDataTableToCSVString, writes it with CreateCSVFile, sends it with
' FtpFileUpload and removes the local copy with DeleteFile. Both FTP methods read the global
' g_strChilkatLicense and must unlock the component before connecting. Each FTP method opens its
' own session and disconnects in Finally, so no session outlives a call.
Imports System.Net.Mail
Imports System.IO
Imports System.Text
Imports System.Net
Imports Chilkat
Imports System.Data.SqlClient

Public Class clsMethods
    ''' <summary>
    ''' The Using block disposes the form once ShowDialog returns, and the caller gets the button
    ''' result, which matters when blnIsYesNoMsg is set.
    ''' </summary>
    Public Shared Function ShowMessage(strMessage As String, Optional strTitle As String = "Information", Optional blnIsYesNoMsg As Boolean = False) As DialogResult
        Using objfrmShowMessage As frmShowMessage = New frmShowMessage(strMessage, strTitle, blnIsYesNoMsg)
            Return objfrmShowMessage.ShowDialog()
        End Using
    End Function

    ''' <summary>
    ''' Folder of the running executable; clsPrinterMethods builds its Downloaded, Processed and
    ''' Failed paths from it.
    ''' </summary>
    Public Shared Function GetAppPath() As String
        Return My.Application.Info.DirectoryPath

    End Function

    ''' <summary>
    ''' Splits text into rows of at most intMaxLineLength characters, breaking just after the last
    ''' space or comma inside each window. Example with "ab cd ef" and 4: position 4 is "c",
    ''' position 3 is a space, so row 0 is "ab "; the rest "cd ef" gives "cd "; "ef" fits and
    ''' becomes row 2.
    ''' </summary>
    Public Shared Function SplitStringToRowsArray(ByVal strData As String, ByVal intMaxLineLength As Integer) As String()
        Dim strRows() As String = Nothing
        Try
            ' Fixed 51-slot array, returned whole; slots past the last row stay Nothing, so
            ' callers may index slot 1 even for one-row input, and empty input returns all
            ' Nothing.
            Dim tArray(50) As String
            Dim i As Integer = 0
            Dim c As Integer = 0
            ' Total2 starts at the input length and drops once per scanned character and once per
            ' row, putting an upper limit on the total work of both loops.
            Dim Total2 As Integer = Len(strData)
            While Len(strData) > 0
                For c = intMaxLineLength To 1 Step -1
                    If Len(strData) > intMaxLineLength Then
                        If Mid(strData, c, 1) = " " Or Mid(strData, c, 1) = "," Then
                            tArray(i) = Mid(strData, 1, c)
                            Exit For
                        Else
                            Application.DoEvents()
                            System.Threading.Thread.Sleep(1)
                        End If
                    Else
                        tArray(i) = strData
                        strData = ""
                        Exit For
                    End If
                    Total2 = Total2 - 1
                    If Total2 <= 0 Then Exit While
                Next c
                If c = 0 Then
                    ' No break char in the window, so the row is cut at the limit.
                    c = intMaxLineLength
                    tArray(i) = Mid(strData, 1, c)
                End If
                i = i + 1
                ' c is where the row ended, so the remainder starts right after the break
                ' character; after the final piece strData is already empty and stays empty.
                strData = Mid(strData, c + 1)
                Application.DoEvents()
                System.Threading.Thread.Sleep(1)

                Total2 = Total2 - 1
                If Total2 <= 0 Then Exit While
            End While

            strRows = tArray
        Catch ex As Exception
            ' On any exception the error is shown in a message box and Nothing is returned.
            Dim cCode As Integer = Err.Number
            MessageBox.Show("Exception Number: " & Err.Number.ToString & vbCrLf & vbCrLf & "Exception Information :" & ex.ToString(), "Exception", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try
        Return strRows
    End Function


    ''' <summary>
    ''' Result is a Decimal holding an integer value; Nothing, empty or non-numeric input gives 0
    ''' instead of an exception.
    ''' </summary>
    Public Shared Function ParseInteger(strValue As Object) As Decimal
        Try
            Return Integer.Parse(CType(strValue, String))
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Shared Function ParseLong(strValue As Object) As Long
        Try
            Return Long.Parse(CType(strValue, String))
        Catch ex As Exception
            Return 0
        End Try
    End Function


    Public Shared Function ParseDecimal(strValue As Object) As Decimal
        Try
            Return Decimal.Parse(CType(strValue, String))
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Public Shared Function ParseBoolean(strValue As Object) As Boolean
        Try
            Return Boolean.Parse(CType(strValue, String))
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Unlike the other parsers, a failed parse falls back to the current date and time rather than
    ''' a zero value.
    ''' </summary>
    Public Shared Function ParseDate(strValue As Object) As Date
        Try
            Return Date.Parse(CType(strValue, String))
        Catch ex As Exception
            Return Date.Now
        End Try
    End Function

    Public Shared Sub CreateCSVFile(strCSVContent As String, strDestinationFilePath As String, blnAppend As Boolean)
        ' blnAppend True adds to an existing file; False replaces its contents.
        Using strm As StreamWriter = New StreamWriter(strDestinationFilePath, blnAppend)
            strm.Write(strCSVContent)
            strm.Dispose()
            strm.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Every field is wrapped in double quotes, and the last field of each row is followed by a
    ''' space instead of the delimiter, then CRLF. Example with "|": a row 1, a"b becomes "1"|"a""b"
    ''' then a space and CRLF. Header names are quoted but not escaped.
    ''' </summary>
    Public Shared Function ExportDataTableToCSVString(dtTable As DataTable, Optional blnHeaderIncluded As Boolean = True, Optional strDelimiter As String = ",") As String
        Dim sb As StringBuilder = New StringBuilder()
        Dim intIndex As Integer = dtTable.Columns.Count
        If blnHeaderIncluded Then
            For i As Integer = 0 To intIndex - 1
                sb.Append(Chr(34) & dtTable.Columns(i).ColumnName.ToString & Chr(34))
                If i = intIndex - 1 Then
                    sb.Append(" ")
                Else
                    sb.Append(strDelimiter)
                End If
            Next
            sb.Append(Chr(13) & Chr(10))
        End If

        For Each dr As DataRow In dtTable.Rows
            For i As Integer = 0 To intIndex - 1
                ' Quotes inside values are doubled so the quoted field stays intact.
                sb.Append(Chr(34) & dr(i).ToString().Replace(Chr(34), Chr(34) & Chr(34)) & Chr(34))
                If i = intIndex - 1 Then
                    sb.Append(" ")
                Else
                    sb.Append(strDelimiter)
                End If
            Next
            sb.Append(Chr(13) & Chr(10))
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Any failure to create the folder is ignored; callers must not assume it exists afterwards.
    ''' </summary>
    Public Shared Sub CheckDir(strDir As String)
        Try
            If Not Directory.Exists(strDir) Then Directory.CreateDirectory(strDir)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Errors are swallowed, so the file may still be there afterwards.
    ''' </summary>
    Public Shared Sub DeleteFile(strFilePath As String)
        Try
            File.Delete(strFilePath)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A failed connect, directory change or PutFile throws. A failed unlock only writes to the
    ''' console and returns, so the caller sees no error.
    ''' </summary>
    Public Shared Sub FtpFileUpload(strSrcFilePath As String, strDestinationFolderPath As String, strDestinationFileName As String, strHostName As String, objNetworkCredential As NetworkCredential)
        Dim ftp As Chilkat.Ftp2 = Nothing
        Try

            Dim unlocked As Boolean = False

            ftp = New Chilkat.Ftp2

            ' The license comes from a global that this class reads but does not set.
            unlocked = ftp.UnlockComponent(g_strChilkatLicense)
            If unlocked = False Then
                Console.WriteLine(ftp.LastErrorText)
                Return
            End If

            ftp.Hostname = strHostName
            ftp.Username = objNetworkCredential.UserName
            ftp.Password = objNetworkCredential.Password

            unlocked = ftp.Connect()
            If unlocked = False Then
                Console.WriteLine(ftp.LastErrorText)
                Throw New Exception("FTP Upload error: " & ftp.LastErrorText)
            End If

            unlocked = ftp.ChangeRemoteDir(strDestinationFolderPath)
            If unlocked = False Then
                Console.WriteLine(ftp.LastErrorText)
                Throw New Exception("FTP Upload error: " & ftp.LastErrorText)
            End If

            Dim remoteFilePath As System.String
            remoteFilePath = strDestinationFileName
            ' The remote name is relative, so the file lands in the folder selected by
            ' ChangeRemoteDir.
            unlocked = ftp.PutFile(strSrcFilePath, remoteFilePath)
            If unlocked = False Then
                Console.WriteLine(ftp.LastErrorText)
                Throw New Exception("FTP Upload error: " & ftp.LastErrorText)
            End If
        Catch ex As Exception
            Throw ex
        Finally
            ' Runs on every path, including the early return after a failed unlock.
            If ftp IsNot Nothing Then ftp.Disconnect()
        End Try
    End Sub

    ''' <summary>
    ''' Downloads every non-empty file matching strPattern from strSrcFolderPath and deletes each
    ''' from the server only after its GetFile succeeds. Unlike FtpFileUpload, a failed unlock
    ''' throws. Failures of GetFile or DeleteRemoteFile do not throw; that file is skipped and the
    ''' loop goes on.
    ''' </summary>
    Public Shared Sub FtpFilesDownloadMatchingPattern(strSrcFolderPath As String, strDestinationFolderPath As String, strPattern As String, strHostName As String, objNetworkCredential As NetworkCredential)
        Dim ftp As Chilkat.Ftp2 = Nothing
        Try

            Dim unlocked As Boolean = False

            ftp = New Chilkat.Ftp2

            unlocked = ftp.UnlockComponent(g_strChilkatLicense)
            If unlocked = False Then
                Throw New Exception(ftp.LastErrorText)
            End If

            ftp.Hostname = strHostName
            ftp.Username = objNetworkCredential.UserName
            ftp.Password = objNetworkCredential.Password

            unlocked = ftp.Connect()
            If unlocked = False Then
                Throw New Exception(ftp.LastErrorText)
            End If

            unlocked = ftp.ChangeRemoteDir(strSrcFolderPath)
            If unlocked = False Then
                Throw New Exception(ftp.LastErrorText)
            End If

            ' Set before GetDirCount so the count and the names from GetFilename cover matching
            ' entries only.
            ftp.ListPattern = strPattern
            Dim fileSize As System.Int32
            Dim imageFilename As System.String
            Dim i As System.Int32
            Dim n As System.Int32
            n = ftp.GetDirCount()
            If (n > 0) Then
                For i = 0 To n - 1 Step 1
                    imageFilename = ftp.GetFilename(i)

                    'Get the size of an image file.  
                    'If the size is greater than 0, then the file is not empty, therefore downloaded it to local folder
                    fileSize = ftp.GetSizeByName(imageFilename)
                    ' Zero-size files are neither downloaded nor deleted, so they remain on the
                    ' server.
                    If fileSize > 0 Then
                        unlocked = ftp.GetFile(imageFilename, strDestinationFolderPath & "/" & imageFilename)
                        If unlocked = True Then
                            unlocked = ftp.DeleteRemoteFile(imageFilename)
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            Throw ex
        Finally
            If ftp IsNot Nothing Then ftp.Disconnect()
        End Try
    End Sub

    ''' <summary>
    ''' Any exception from Ping, such as an unresolvable host, is reported as False.
    ''' </summary>
    Public Shared Function PingNetwork(strIPAddress As String) As Boolean
        Try
            If My.Computer.Network.Ping(strIPAddress) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens a connection only to test it; Finally closes it on both paths, and True means Open
    ''' succeeded.
    ''' </summary>
    Public Shared Function ConnectToDatabase(strConnectionString As String) As Boolean
        Dim m_sqlConnection As SqlConnection = Nothing
        Try
            m_sqlConnection = New SqlConnection(strConnectionString)
            m_sqlConnection.Open()
        Catch ex As Exception
            Return False
        Finally
            If m_sqlConnection IsNot Nothing Then
                m_sqlConnection.Close()
            End If
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Pulls server, database, user and password out of a connection string. Example: "Data
    ''' Source=SRV;Initial Catalog=DB;User ID=u;Password=p" gives SRV, DB, u and p. The value is the
    ''' text between the first and second "=", so "Password=a=b" yields "a". If any of the four keys
    ''' is missing, indexing (1) throws, the message is shown, and the function returns Nothing.
    ''' </summary>
    Public Shared Function ExtractServerConnectionString(strConn As String) As ServerProperties
        Dim m_objServerProperties As ServerProperties = New ServerProperties()
        Dim strServer, strDatabase, strUserName, strPassword As String
        Dim intRow As Integer
        Dim strData() As String

        Try

            strData = Split(strConn, ";")

            ' Each piece is matched by substring in this order, so a piece containing two key
            ' names is taken by the first matching branch.
            For intRow = 0 To strData.Length - 1
                If InStr(strData(intRow), "Data Source") > 0 Then
                    strServer = strData(intRow)
                ElseIf InStr(strData(intRow), "Initial Catalog") > 0 Then
                    strDatabase = strData(intRow)
                ElseIf InStr(strData(intRow), "User ID") > 0 Then
                    strUserName = strData(intRow)
                ElseIf InStr(strData(intRow), "Password") > 0 Then
                    strPassword = strData(intRow)
                End If
            Next

            Dim strTempServer() As String = Split(strServer, "=")
            Dim strTempDatabase() As String = Split(strDatabase, "=")
            Dim strTempUserName() As String = Split(strUserName, "=")
            Dim strTempPassword() As String = Split(strPassword, "=")

            ' Leading spaces around a value are kept as written.
            m_objServerProperties.ServerName = strTempServer(1)
            m_objServerProperties.DatabaseName = strTempDatabase(1)
            m_objServerProperties.Username = strTempUserName(1)
            m_objServerProperties.Password = strTempPassword(1)

            Return m_objServerProperties
        Catch ex As Exception
            ShowMessage("clsGeneralMethods - ExtractServerConnectionString - " & ex.Message)
        End Try

    End Function

End Class
''' <summary>
''' Plain holder filled by ExtractServerConnectionString.
''' </summary>
Public Class ServerProperties
    Public Property ServerName As String
    Public Property DatabaseName As String
    Public Property Username As String
    Public Property Password As String
End Class
