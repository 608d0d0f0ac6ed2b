' Runs two manual jobs from a form. The first splits a CSV export into one pipe-delimited text
' file per line. The second calls GraderWinService.PerformProcessData again and again until
' stopped. The loop and the stop button share m_blnStart. Because the loop runs on the UI thread,
' a stop click is handled only during Application.DoEvents between passes.
Imports System.IO

Public Class Form1

    Private m_blnStart As Boolean = True
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '-------------------------------------------------------------------------------
        ' Create a new Button.
        '-------------------------------------------------------------------------------
        Dim newButton As New Button
        newButton.Text = "Menu1"
        '-------------------------------------------------------------------------------

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim strDataFolderName As String = "60"
        Dim strCSVFullPath As String = "F:\Projects\Active Projects\!Customer Supports\Lakeside\Database\" & strDataFolderName & "\ProductTransactions.csv"
        Using reader As StreamReader = New StreamReader(strCSVFullPath)
            Dim strText As String = reader.ReadToEnd()

            ' Splitting on the carriage return alone leaves each CRLF's line feed at the start of
            ' the next piece, which the vbLf replace then strips; "a,b" & vbCrLf & "c" gives "a,b"
            ' and then vbLf & "c".
            Dim strSplit() As String = strText.Split(ControlChars.Cr)

            For Each strLine In strSplit
                strLine = strLine.Replace(",", "|")
                strLine = strLine.Replace(vbCrLf, "")
                strLine = strLine.Replace(vbLf, "")
                ' Each piece gets its own file named by a fresh GUID, including an empty piece
                ' after a final line break.
                Using writer As StreamWriter = New StreamWriter("F:\Projects\Active Projects\!Customer Supports\Lakeside\Database\" & strDataFolderName & "\Data\" & Guid.NewGuid.ToString & ".txt")
                    writer.Write(strLine)
                    writer.Close()
                    writer.Dispose()
                End Using
            Next
            reader.Close()
            reader.Dispose()
        End Using

        MessageBox.Show("Done")
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        g_strConnectionString = g_AppSettings.SQLConnectionString
        g_strConnectionStringArticleSortie = g_AppSettings.SQLConnectionStringArticleSortie
        g_strDefaultVendorID = g_AppSettings.DefaultVendorID

        Dim objWinService As New GraderWinService
        Button2.Enabled = False
        m_blnStart = True
        Try
            ' DoEvents lets a Button3 click clear the flag between passes, and the Finally
            ' re-enables the button even if a pass throws.
            Do While m_blnStart = True
                objWinService.PerformProcessData()
                Application.DoEvents()
                Threading.Thread.Sleep(1000)
            Loop
        Finally
            Button2.Enabled = True
        End Try
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        m_blnStart = False
    End Sub
End Class
