''' <summary>
''' Modal on-screen numeric keypad. The caller reads Value after checking DialogResult.
''' </summary>
Public Class frmKeypadNumeric

    ''' <summary>
    ''' blnIntegerOnly True hides the decimal point key, so only whole numbers can be typed.
    ''' </summary>
    Public Sub New(ByVal strPrompt As String, ByVal strValue As String, ByVal blnIntegerOnly As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.lblPrompt.Text = strPrompt
        Me.txtText.Text = strValue
        Me.txtText.SelectionStart = Me.txtText.Text.Length
        Me.butDot.Visible = Not blnIntegerOnly

    End Sub

    Public ReadOnly Property Value() As String
        Get
            ' Returns the current text whatever the DialogResult is, so callers should check the
            ' result before using it.
            Return txtText.Text
        End Get
    End Property

    Private Sub butKeypad_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles but0.Click, but1.Click, but2.Click, but3.Click, but4.Click, but5.Click, but6.Click, but7.Click, but8.Click, but9.Click, _
    butDot.Click, butBackspace.Click, butClear.Click, butEnter.Click, butEscape.Click

        '-----------------------------------------------------
        ' DESCRIPTION: Called when a keypad button is clicked
        '-----------------------------------------------------

        Dim but As Button = DirectCast(sender, Button)
        Dim intCurrentPosition As Integer = txtText.SelectionStart

        If but Is Me.butBackspace Then
            If Me.txtText.SelectionLength > 0 Then
                Me.txtText.Text = Me.txtText.Text.Remove(intCurrentPosition, txtText.SelectionLength)
                Me.txtText.SelectionStart = intCurrentPosition
            ElseIf Me.txtText.SelectionStart > 0 Then
                Me.txtText.Text = Me.txtText.Text.Remove(intCurrentPosition - 1, 1)
                Me.txtText.SelectionStart = intCurrentPosition - 1
            End If
        ElseIf but Is Me.butClear Then
            Me.txtText.Text = ""
        ElseIf but Is Me.butEnter Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        ElseIf but Is Me.butEscape Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Else
            'Dealing with a digit or the decimal point: the key's caption is its output
            If (txtText.SelectionLength > 0) Then
                txtText.Text = txtText.Text.Remove(intCurrentPosition, txtText.SelectionLength)
            End If
            txtText.Text = txtText.Text.Substring(0, intCurrentPosition) & but.Text & txtText.Text.Substring(intCurrentPosition)
            txtText.SelectionStart = intCurrentPosition + but.Text.Length
        End If

        txtText.Focus()

    End Sub

    Private Sub txtText_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtText.KeyPress

        '-----------------------------------------------------
        ' DESCRIPTION: Enter on a physical keyboard acts as butEnter; only keypad characters are taken
        '-----------------------------------------------------

        If e.KeyChar = vbCr Then
            e.Handled = True
            Me.DialogResult = Windows.Forms.DialogResult.OK
        ElseIf Not (Char.IsDigit(e.KeyChar) OrElse Char.IsControl(e.KeyChar) OrElse (e.KeyChar = "."c AndAlso butDot.Visible)) Then
            e.Handled = True
        End If

    End Sub

End Class
