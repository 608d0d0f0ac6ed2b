' Stand-in for Chilkat's FTP component, which can't be had here; written from clsMethods' calls.
' The licence check (UnlockComponent) always refuses, and every other call refuses while the
' component is not unlocked. The FTP work itself is handed to the framework's FtpWebRequest.

Namespace Chilkat
    Public Class Ftp2
        Private Const m_constStrNotUnlocked As String = "The component is not unlocked."
        Private m_blnUnlocked As Boolean = False
        Private m_strLastErrorText As String = ""
        Private m_strRemoteDir As String = ""
        Private m_lstFileNames As New List(Of String)
        Private m_strResponseText As String = ""
        Private m_lngResponseSize As Long = -1

        Public Property Hostname As String = ""
        Public Property Username As String = ""
        Public Property Password As String = ""
        Public Property ListPattern As String = "*"

        Public ReadOnly Property LastErrorText As String
            Get
                Return m_strLastErrorText
            End Get
        End Property

        ''' <summary>
        ''' The licence check. No key is known to this stand-in, so it refuses every key.
        ''' </summary>
        Public Function UnlockComponent(strUnlockCode As String) As Boolean
            m_blnUnlocked = False
            m_strLastErrorText = m_constStrNotUnlocked
            Return False
        End Function

        Public Function Connect() As Boolean
            m_strRemoteDir = ""
            Return Run(WebRequestMethods.Ftp.PrintWorkingDirectory, "")
        End Function

        Public Function ChangeRemoteDir(strDir As String) As Boolean
            Dim strOldDir As String = m_strRemoteDir
            m_strRemoteDir = RemotePath(strDir)
            If Run(WebRequestMethods.Ftp.ListDirectory, "") Then Return True
            m_strRemoteDir = strOldDir
            Return False
        End Function

        Public Function PutFile(strLocalPath As String, strRemotePath As String) As Boolean
            Return Run(WebRequestMethods.Ftp.UploadFile, strRemotePath, strLocalPath)
        End Function

        ''' <summary>
        ''' Lists the current remote folder and keeps the names that match ListPattern (a Like
        ''' pattern such as *.txt, compared without case). Returns -1 on failure.
        ''' </summary>
        Public Function GetDirCount() As Integer
            m_lstFileNames.Clear()
            If Not Run(WebRequestMethods.Ftp.ListDirectory, "") Then Return -1
            For Each strLine As String In m_strResponseText.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                Dim strName As String = Path.GetFileName(strLine.Trim())
                If strName.ToLower() Like ListPattern.ToLower() Then m_lstFileNames.Add(strName)
            Next
            Return m_lstFileNames.Count
        End Function

        Public Function GetFilename(intIndex As Integer) As String
            If Not CheckUnlocked() Then Return Nothing
            Return m_lstFileNames(intIndex)
        End Function

        Public Function GetSizeByName(strFileName As String) As Integer
            If Not Run(WebRequestMethods.Ftp.GetFileSize, strFileName) Then Return -1
            Return CInt(m_lngResponseSize)
        End Function

        Public Function GetFile(strRemotePath As String, strLocalPath As String) As Boolean
            Return Run(WebRequestMethods.Ftp.DownloadFile, strRemotePath, Nothing, strLocalPath)
        End Function

        Public Function DeleteRemoteFile(strFileName As String) As Boolean
            Return Run(WebRequestMethods.Ftp.DeleteFile, strFileName)
        End Function

        Public Function Disconnect() As Boolean
            If Not CheckUnlocked() Then Return False
            m_strRemoteDir = ""
            m_lstFileNames.Clear()
            Return True
        End Function

        Private Function CheckUnlocked() As Boolean
            If Not m_blnUnlocked Then m_strLastErrorText = m_constStrNotUnlocked
            Return m_blnUnlocked
        End Function

        ''' <summary>
        ''' A name starting with "/" is taken from the root, any other from the current remote folder.
        ''' </summary>
        Private Function RemotePath(strName As String) As String
            If strName.StartsWith("/") OrElse m_strRemoteDir = "" Then Return strName.Trim("/"c)
            If strName = "" Then Return m_strRemoteDir
            Return m_strRemoteDir & "/" & strName.Trim("/"c)
        End Function

        ''' <summary>
        ''' Sends one request for strName in the current remote folder (the folder itself when
        ''' strName is empty), uploading strUploadPath or saving the reply to strDownloadPath when
        ''' given, else keeping the reply as text.
        ''' </summary>
        Private Function Run(strMethod As String, strName As String, Optional strUploadPath As String = Nothing, Optional strDownloadPath As String = Nothing) As Boolean
            If Not CheckUnlocked() Then Return False
            Try
                Dim strPath As String = RemotePath(strName)
                If strName = "" AndAlso strPath <> "" Then strPath &= "/"
                Dim req As FtpWebRequest = CType(WebRequest.Create("ftp://" & Hostname & "/" & strPath), FtpWebRequest)
                req.Method = strMethod
                req.Credentials = New NetworkCredential(Username, Password)
                If strUploadPath IsNot Nothing Then
                    Using fs As FileStream = File.OpenRead(strUploadPath), rs As Stream = req.GetRequestStream()
                        fs.CopyTo(rs)
                    End Using
                End If
                Using resp As FtpWebResponse = CType(req.GetResponse(), FtpWebResponse), rs As Stream = resp.GetResponseStream()
                    m_lngResponseSize = resp.ContentLength
                    If strDownloadPath IsNot Nothing Then
                        Using fs As FileStream = File.Create(strDownloadPath)
                            rs.CopyTo(fs)
                        End Using
                    Else
                        m_strResponseText = New StreamReader(rs).ReadToEnd()
                    End If
                End Using
                m_strLastErrorText = ""
                Return True
            Catch ex As Exception
                m_strLastErrorText = ex.Message
                Return False
            End Try
        End Function
    End Class
End Namespace
