''' <summary>
''' Edits the PCS (blnPCSDatabase True) or the grader (False) connection string. Yes means a
''' connection that works was stored; No means nothing changed.
''' </summary>
Public Class frmDatabaseConnection
    Private m_blnPCSDatabase As Boolean = True

    Public Sub New(ByVal blnPCSDatabase As Boolean)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_blnPCSDatabase = blnPCSDatabase
        If blnPCSDatabase Then
            Me.lblTitle.Text = "PCS Database"
        Else
            Me.lblTitle.Text = "Grader Database"
        End If
    End Sub

    Private Sub frmDatabaseConnection_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim strConnectionString As String
        If m_blnPCSDatabase Then
            strConnectionString = g_AppSettings.SQLConnectionString
        Else
            strConnectionString = g_AppSettings.SQLConnectionStringArticleSortie
        End If

        ' Nothing comes back (after a message) when a part is missing from the stored string.
        Dim objServerProperties As ServerProperties = clsMethods.ExtractServerConnectionString(strConnectionString)
        If objServerProperties IsNot Nothing Then
            txtServer.Text = Trim(objServerProperties.ServerName)
            txtDatabase.Text = Trim(objServerProperties.DatabaseName)
            txtUserName.Text = Trim(objServerProperties.Username)
            txtPassword.Text = Trim(objServerProperties.Password)
        End If
    End Sub

    Private Sub txtConnection_Click(sender As System.Object, e As System.EventArgs) Handles txtServer.Click, txtDatabase.Click, txtUserName.Click, txtPassword.Click
        Dim objTextbox As TextBox = DirectCast(sender, TextBox)
        Using frm As New frmKeypadAlpha("Please enter " & CStr(objTextbox.Tag) & ":", objTextbox.Text)
            frm.IsPassword = objTextbox.UseSystemPasswordChar
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                objTextbox.Text = frm.Value
            End If
        End Using
    End Sub

    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles btnSave.Click
        Dim strConnectionString As String = "Data Source=" & txtServer.Text.Trim & "; Initial Catalog=" & txtDatabase.Text.Trim & _
                                            "; User ID=" & txtUserName.Text.Trim & "; Password=" & txtPassword.Text & ";"

        Me.Cursor = Cursors.WaitCursor
        Dim blnConnected As Boolean = clsMethods.ConnectToDatabase(strConnectionString)
        Me.Cursor = Cursors.Default

        ' Only a connection that opens is stored; otherwise the form stays open for another try.
        If blnConnected Then
            If m_blnPCSDatabase Then
                g_AppSettings.SQLConnectionString = strConnectionString
                g_strConnectionString = strConnectionString
            Else
                g_AppSettings.SQLConnectionStringArticleSortie = strConnectionString
                g_strConnectionStringArticleSortie = strConnectionString
            End If
            Try
                g_AppSettings.SaveSettings()
                Me.DialogResult = Windows.Forms.DialogResult.Yes
            Catch ex As Exception
                clsMethods.ShowMessage(ex.Message, "Error", False)
            End Try
        Else
            clsMethods.ShowMessage("Unable to connect to the database!" & vbCrLf & vbCrLf & "Please check the connection details.", "Error", False)
        End If
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.No
    End Sub
End Class
