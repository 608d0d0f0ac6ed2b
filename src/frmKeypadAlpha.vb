''' <summary>
''' An on-screen keyboard dialog that lets the user build a text value by clicking buttons, then
''' closes with OK or Cancel. Each character button carries a numeric Tag that is looked up in the
''' key table m_akkKeys. The matching KeyboardKey picks its text from the shift and caps lock check
''' boxes, and the Click handler splices that text into txtText at the caret, replacing any
''' selection. The two shift check boxes are kept equal, and every change to shift or caps lock
''' relabels the numerically tagged buttons through SetShiftMode. The mouse down, click and up
''' handlers only recolour the pressed button, while Value, Prompt and IsPassword read and write the
''' text box and label directly.
''' </summary>
Public Class frmKeypadAlpha

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' One entry of the key table: an id matched against a button's Tag, whether clicking inserts
    ''' text, and the text for each of the four shift and caps lock combinations.
    ''' </summary>
    Private Structure KeyboardKey
        Public intKeyID As Integer
        Public blnOutputsChar As Boolean
        Public strNormal, strShift, strCaps, strShiftCaps As String

        ''' <summary>
        ''' With a single string, all four states give the same text, as for function keys, the
        ''' numeric pad and captions such as "Caps" or "SHIFT".
        ''' </summary>
        Public Sub New(ByVal intKeyID As Integer, ByVal blnOutputsChar As Boolean, ByVal strNormal As String)
            Me.intKeyID = intKeyID
            Me.blnOutputsChar = blnOutputsChar
            Me.strNormal = strNormal
            Me.strShift = strNormal
            Me.strCaps = strNormal
            Me.strShiftCaps = strNormal
        End Sub

        ''' <summary>
        ''' Caps lock is ignored for keys built this way, because the caps fields copy the normal
        ''' and shifted text; key 16 gives "1" with only caps on and "!" with shift and caps.
        ''' </summary>
        Public Sub New(ByVal intKeyID As Integer, ByVal blnOutputsChar As Boolean, ByVal strNormal As String, ByVal strShift As String)
            Me.intKeyID = intKeyID
            Me.blnOutputsChar = blnOutputsChar
            Me.strNormal = strNormal
            Me.strShift = strShift
            Me.strCaps = strNormal
            Me.strShiftCaps = strShift
        End Sub

        ''' <summary>
        ''' Letter keys use this form so shift and caps cancel out: key 30 passes "q", "Q", "Q",
        ''' "q", so shift plus caps gives "q" again.
        ''' </summary>
        Public Sub New(ByVal intKeyID As Integer, ByVal blnOutputsChar As Boolean, ByVal strNormal As String, ByVal strShift As String, ByVal strCaps As String, ByVal strShiftCaps As String)
            Me.intKeyID = intKeyID
            Me.blnOutputsChar = blnOutputsChar
            Me.strNormal = strNormal
            Me.strShift = strShift
            Me.strCaps = strCaps
            Me.strShiftCaps = strShiftCaps
        End Sub

        ''' <summary>
        ''' Each of the four flag combinations is tested explicitly, so the result is always one of
        ''' the four stored strings.
        ''' </summary>
        Public Function GetChar(ByVal blnShifted As Boolean, ByVal blnCapsLock As Boolean) As String
            If (Not blnShifted) AndAlso (Not blnCapsLock) Then Return strNormal
            If (blnShifted) AndAlso (Not blnCapsLock) Then Return strShift
            If (Not blnShifted) AndAlso (blnCapsLock) Then Return strCaps
            If (blnShifted) AndAlso (blnCapsLock) Then Return strShiftCaps
            Return Nothing
        End Function
    End Structure

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Only the label text is set here, so the Height change made by the Prompt property setter
    ''' does not happen through this constructor.
    ''' </summary>
    Public Sub New(ByVal strPrompt As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.lblPrompt.Text = strPrompt

        'Add any initialization after the InitializeComponent() call
    End Sub

    Public Sub New(ByVal strPrompt As String, ByVal strValue As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.lblPrompt.Text = strPrompt
        Me.txtText.Text = strValue
        ' The caret goes to the end so key clicks append to the starting value; strValue must not
        ' be Nothing because its Length is read.
        Me.txtText.SelectionStart = strValue.Length

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' A True flag makes the text box show the system password character instead of the typed text.
    ''' </summary>
    Public Sub New(ByVal strPrompt As String, ByVal blnIsPassword As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.lblPrompt.Text = strPrompt
        Me.txtText.UseSystemPasswordChar = blnIsPassword

        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' No separate field is kept; the flag lives only on the text box.
    ''' </summary>
    Public Property IsPassword() As Boolean
        Get
            Return txtText.UseSystemPasswordChar
        End Get
        Set(ByVal value As Boolean)
            txtText.UseSystemPasswordChar = value
        End Set
    End Property

    Public Property Value() As String
        Get
            Return txtText.Text
        End Get
        Set(ByVal value As String)
            txtText.Text = value
            ' Selecting all means the next character key replaces the whole value, because the
            ' Click handler removes any selection before inserting.
            txtText.SelectAll()
        End Set
    End Property

    Public Property Prompt() As String
        Get
            Return lblPrompt.Text
        End Get
        Set(ByVal value As String)
            lblPrompt.Text = value
            ' An empty or Nothing prompt gives the shorter 326-pixel form; any prompt text gives
            ' 355, 29 pixels taller.
            If String.IsNullOrEmpty(value) Then
                Me.Height = 326
            Else
                Me.Height = 355
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Keys found on a keyboard
    ''' </summary>
    Private m_akkKeys() As KeyboardKey = { _
    New KeyboardKey(0, False, "Esc"), _
    New KeyboardKey(1, False, "F1"), _
    New KeyboardKey(2, False, "F2"), _
    New KeyboardKey(3, False, "F3"), _
    New KeyboardKey(4, False, "F4"), _
    New KeyboardKey(5, False, "F5"), _
    New KeyboardKey(6, False, "F6"), _
    New KeyboardKey(7, False, "F7"), _
    New KeyboardKey(8, False, "F8"), _
    New KeyboardKey(9, False, "F9"), _
    New KeyboardKey(10, False, "F10"), _
    New KeyboardKey(11, False, "F11"), _
    New KeyboardKey(12, False, "F12"), _
    New KeyboardKey(13, False, "Prt Sc"), _
    New KeyboardKey(14, False, "Del"), _
    New KeyboardKey(15, True, "`", "~"), _
    New KeyboardKey(16, True, "1", "!"), _
    New KeyboardKey(17, True, "2", "@"), _
    New KeyboardKey(18, True, "3", "#"), _
    New KeyboardKey(19, True, "4", "$"), _
    New KeyboardKey(20, True, "5", "%"), _
    New KeyboardKey(21, True, "6", "^"), _
    New KeyboardKey(22, True, "7", "&"), _
    New KeyboardKey(23, True, "8", "*"), _
    New KeyboardKey(24, True, "9", "("), _
    New KeyboardKey(25, True, "0", ")"), _
    New KeyboardKey(26, True, "-", "_"), _
    New KeyboardKey(27, True, "=", "+"), _
    New KeyboardKey(28, False, "←"), _
    New KeyboardKey(29, False, "⇥"), _
    New KeyboardKey(30, True, "q", "Q", "Q", "q"), _
    New KeyboardKey(31, True, "w", "W", "W", "w"), _
    New KeyboardKey(32, True, "e", "E", "E", "e"), _
    New KeyboardKey(33, True, "r", "R", "R", "r"), _
    New KeyboardKey(34, True, "t", "T", "T", "t"), _
    New KeyboardKey(35, True, "y", "Y", "Y", "y"), _
    New KeyboardKey(36, True, "u", "U", "U", "u"), _
    New KeyboardKey(37, True, "i", "I", "I", "i"), _
    New KeyboardKey(38, True, "o", "O", "O", "o"), _
    New KeyboardKey(39, True, "p", "P", "P", "p"), _
    New KeyboardKey(40, True, "[", "{"), _
    New KeyboardKey(41, True, "]", "}"), _
    New KeyboardKey(42, True, "\", "|"), _
    New KeyboardKey(43, False, "Caps"), _
    New KeyboardKey(44, True, "a", "A", "A", "a"), _
    New KeyboardKey(45, True, "s", "S", "S", "s"), _
    New KeyboardKey(46, True, "d", "D", "D", "d"), _
    New KeyboardKey(47, True, "f", "F", "F", "f"), _
    New KeyboardKey(48, True, "g", "G", "G", "g"), _
    New KeyboardKey(49, True, "h", "H", "H", "h"), _
    New KeyboardKey(50, True, "j", "J", "J", "j"), _
    New KeyboardKey(51, True, "k", "K", "K", "k"), _
    New KeyboardKey(52, True, "l", "L", "L", "l"), _
    New KeyboardKey(53, True, ";", ":"), _
    New KeyboardKey(54, True, "'", """"), _
    New KeyboardKey(55, False, "↩ Enter"), _
    New KeyboardKey(56, False, "SHIFT"), _
    New KeyboardKey(57, True, "z", "Z", "Z", "z"), _
    New KeyboardKey(58, True, "x", "X", "X", "x"), _
    New KeyboardKey(59, True, "c", "C", "C", "c"), _
    New KeyboardKey(60, True, "v", "V", "V", "v"), _
    New KeyboardKey(61, True, "b", "B", "B", "b"), _
    New KeyboardKey(62, True, "n", "N", "N", "n"), _
    New KeyboardKey(63, True, "m", "M", "M", "m"), _
    New KeyboardKey(64, True, ",", "<"), _
    New KeyboardKey(65, True, ".", ">"), _
    New KeyboardKey(66, True, "/", "?"), _
    New KeyboardKey(67, False, "SHIFT"), _
    New KeyboardKey(68, False, "ctrl"), _
    New KeyboardKey(69, False, ""), _
    New KeyboardKey(70, False, "alt"), _
    New KeyboardKey(71, True, " "), _
    New KeyboardKey(72, False, "alt"), _
    New KeyboardKey(73, False, ""), _
    New KeyboardKey(74, False, ""), _
    New KeyboardKey(75, False, "ctrl"), _
    New KeyboardKey(76, False, "Num Lock"), _
    New KeyboardKey(77, True, "/"), _
    New KeyboardKey(78, True, "*"), _
    New KeyboardKey(79, True, "-"), _
    New KeyboardKey(80, True, "7"), _
    New KeyboardKey(81, True, "8"), _
    New KeyboardKey(82, True, "9"), _
    New KeyboardKey(83, True, "+"), _
    New KeyboardKey(84, True, "4"), _
    New KeyboardKey(85, True, "5"), _
    New KeyboardKey(86, True, "6"), _
    New KeyboardKey(87, True, "1"), _
    New KeyboardKey(88, True, "2"), _
    New KeyboardKey(89, True, "3"), _
    New KeyboardKey(90, False, "ENT"), _
    New KeyboardKey(91, True, "0"), _
    New KeyboardKey(92, True, ".")}

    ''' <summary>
    ''' Backspace, Clear, Enter and Escape are recognised by reference; any other handled button,
    ''' butTab included, is resolved through its Tag, and a Tag of Nothing converts to 0, the Esc
    ''' entry, which inserts nothing.
    ''' </summary>
    Private Sub butKeypad_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles but16.Click, but17.Click, but18.Click, but19.Click, but20.Click, but21.Click, but22.Click, but23.Click, but24.Click, but25.Click, but26.Click, _
    but27.Click, but30.Click, but31.Click, but32.Click, but33.Click, but34.Click, but35.Click, but36.Click, but37.Click, but38.Click, _
    but39.Click, but40.Click, but41.Click, but42.Click, but44.Click, but45.Click, but46.Click, but47.Click, but48.Click, _
    but49.Click, but50.Click, but51.Click, but52.Click, but53.Click, but54.Click, but57.Click, but58.Click, but59.Click, but60.Click, _
    but61.Click, but62.Click, but63.Click, but64.Click, but65.Click, but66.Click, but71.Click, butBackspace.Click, _
    butEnter.Click, butTab.Click, butClear.Click, but15.Click, butEscape.Click

        '-----------------------------------------------------
        ' DESCRIPTION: Called when a keyboard button is clicked
        '-----------------------------------------------------

        Dim but As Button = DirectCast(sender, Button)
        Dim strOutput As String
        ' The caret index is read once, before any edit, and every later remove or splice uses
        ' this same index.
        Dim intCurrentPosition As Integer = txtText.SelectionStart

        ' The pressed colour set here is replaced by the resting colour when MouseUp fires.
        but.BackColor = SystemColors.Highlight
        ' Every handled click resets the text box background to the system window colour.
        Me.txtText.BackColor = Color.FromKnownColor(KnownColor.Window)

        If but Is Me.butBackspace Then
            'Dealing with backspace
            If Me.txtText.SelectionLength > 0 Then
                ' With a selection, only the selection is deleted: "hello" with "ell" selected
                ' (start 1, length 3) becomes "ho" with the caret at 1.
                Me.txtText.Text = Me.txtText.Text.Remove(intCurrentPosition, txtText.SelectionLength)
                ' Assigning Text resets the caret, so it is put back explicitly after each edit.
                Me.txtText.SelectionStart = intCurrentPosition
            ElseIf Me.txtText.SelectionStart > 0 Then
                ' Without a selection, the character before the caret goes: "abc" with the caret
                ' at 2 becomes "ac" with the caret at 1; at position 0 nothing changes.
                Me.txtText.Text = Me.txtText.Text.Remove(intCurrentPosition - 1, 1)
                Me.txtText.SelectionStart = intCurrentPosition - 1
            End If
        ElseIf but Is Me.butClear Then
            'Dealing with clear
            Me.txtText.Text = ""
        ElseIf but Is Me.butEnter Then
            'Dealing with return
            Me.DialogResult = Windows.Forms.DialogResult.OK

        ElseIf but Is Me.butEscape Then
            ' Setting DialogResult on a modally shown form closes it, so Enter returns OK and
            ' Escape returns Cancel to the caller.
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Else
            'Dealing with any regular character
            Dim kkKey As KeyboardKey = GetKey(CType(but.Tag, Integer))
            ' Entries with blnOutputsChar False, and the id -1 entry GetKey returns for unknown
            ' Tags, insert nothing, though the colour and focus steps still run.
            If kkKey.blnOutputsChar Then
                ' Only the left shift box is read; the right one always holds the same state
                ' because of the mirroring handlers.
                strOutput = kkKey.GetChar(chkLShift.Checked, chkCaps.Checked)
                If (txtText.SelectionLength > 0) Then
                    ' A selection is removed first, then the text is inserted at its start: "abcd"
                    ' with "bc" selected and key "x" becomes "ad", then "axd".
                    txtText.Text = txtText.Text.Remove(intCurrentPosition, txtText.SelectionLength)
                    txtText.SelectionStart = intCurrentPosition
                    txtText.SelectionLength = 0
                End If
                ' The text before the caret, the key's text and the rest are joined; with the
                ' caret at the end the second Substring returns an empty string.
                txtText.Text = txtText.Text.Substring(0, intCurrentPosition) & strOutput & txtText.Text.Substring(intCurrentPosition)
                ' The caret moves past the inserted text, so repeated clicks type left to right.
                txtText.SelectionStart = intCurrentPosition + strOutput.Length
            End If
        End If

        ' Focus returns to the text box so its caret and selection stay in use and typed Enter
        ' reaches txtText_KeyPress.
        txtText.Focus()

    End Sub

    ''' <summary>
    ''' Setting chkRShift.Checked raises its own CheckedChanged, which writes the same value back
    ''' here; since that value does not change, no further event fires, so one toggle relabels the
    ''' keys twice.
    ''' </summary>
    Private Sub chkLShift_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLShift.CheckedChanged

        '-----------------------------------------------------
        ' DESCRIPTION: Called when the left hand shift key is clicked
        '-----------------------------------------------------

        chkRShift.Checked = chkLShift.Checked

        ' Captions are refreshed with the new shift state and the unchanged caps state.
        SetShiftMode(chkLShift.Checked, chkCaps.Checked)

        txtText.Focus()

    End Sub

    ''' <summary>
    ''' Mirror of the left shift handler; clicking either box leaves both checked or both clear.
    ''' </summary>
    Private Sub chkRShift_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRShift.CheckedChanged

        '-----------------------------------------------------
        ' DESCRIPTION: Called when the right hand shift key is clicked
        '-----------------------------------------------------

        chkLShift.Checked = chkRShift.Checked

        ' Both boxes hold the same value by now, so either can be passed.
        SetShiftMode(chkRShift.Checked, chkCaps.Checked)

        txtText.Focus()

    End Sub

    ''' <summary>
    ''' Caps lock is not mirrored; only the captions change, and inserted text picks up the new
    ''' state through GetChar on the next click.
    ''' </summary>
    Private Sub chkCaps_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCaps.CheckedChanged

        '-----------------------------------------------------
        ' DESCRIPTION: Called when the caps lock key is clicked
        '-----------------------------------------------------

        SetShiftMode(chkLShift.Checked, chkCaps.Checked)
        txtText.Focus()

    End Sub

    ''' <summary>
    ''' Walks only the form's direct child controls, so buttons placed inside containers are not
    ''' relabelled.
    ''' </summary>
    Private Sub SetShiftMode(ByVal blnShifted As Boolean, ByVal blnCapsLock As Boolean)

        '-----------------------------------------------------
        ' DESCRIPTION: Updates the key captions for the current shift and caps lock state
        '-----------------------------------------------------

        For Each objMember As Object In Me.Controls
            If TypeOf objMember Is Button Then
                Dim but As Button = DirectCast(objMember, Button)
                ' Buttons without a Tag or with a non-numeric Tag keep their captions; IsNumeric
                ' also accepts numeric strings, which CInt then converts.
                If but.Tag IsNot Nothing AndAlso IsNumeric(but.Tag) Then
                    Dim kkKey As KeyboardKey = GetKey(CInt(but.Tag))
                    ' GetKey returns id -1 for a Tag missing from the table, so those buttons are
                    ' skipped.
                    If kkKey.intKeyID >= 0 Then
                        ' A single ampersand in a button caption marks the next character as a
                        ' mnemonic and is not shown, so key 22 shifted is written as "&&" to
                        ' display "&".
                        If kkKey.GetChar(blnShifted, blnCapsLock) = "&" Then
                            but.Text = "&&"
                        Else
                            but.Text = kkKey.GetChar(blnShifted, blnCapsLock)
                        End If
                    End If
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Searches by id rather than by array index, returning the first entry whose intKeyID matches.
    ''' </summary>
    Private Function GetKey(ByVal intKeyID As Integer) As KeyboardKey

        '-----------------------------------------------------
        ' DESCRIPTION: Returns the relevant Keyboardkey structure based on ID number
        '-----------------------------------------------------

        Dim kkKey As KeyboardKey

        For Each kkKey In Me.m_akkKeys
            If kkKey.intKeyID = intKeyID Then Return kkKey
        Next

        ' Not found gives id -1 with blnOutputsChar False, which both callers treat as no key.
        Return New KeyboardKey(-1, False, "")

    End Function

    Private Sub frmKeypadAlpha_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        '-----------------------------------------------------
        ' DESCRIPTION: Called when the form loads
        '-----------------------------------------------------

    End Sub

    ''' <summary>
    ''' Covers Enter typed on a physical keyboard, so it accepts the dialog just like the on-screen
    ''' Enter button.
    ''' </summary>
    Private Sub txtText_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtText.KeyPress

        '-----------------------------------------------------
        ' DESCRIPTION: Called when the textbox reads a keypress event from the alpha keyboard
        '-----------------------------------------------------

        If e.KeyChar = vbCr Then
            ' Marking the key handled stops the text box from processing the carriage return
            ' itself.
            e.Handled = True
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If

    End Sub

    ''' <summary>
    ''' Restores each button's resting colour: green for Enter, salmon for Escape, the system
    ''' control colour for the rest.
    ''' </summary>
    Private Sub butKeypad_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _
    but16.MouseUp, but17.MouseUp, but18.MouseUp, but19.MouseUp, but20.MouseUp, but21.MouseUp, but22.MouseUp, but23.MouseUp, but24.MouseUp, _
    but25.MouseUp, but26.MouseUp, but27.MouseUp, but30.MouseUp, but31.MouseUp, but32.MouseUp, but33.MouseUp, but34.MouseUp, but35.MouseUp, _
    but36.MouseUp, but37.MouseUp, but38.MouseUp, but39.MouseUp, but40.MouseUp, but41.MouseUp, but42.MouseUp, but44.MouseUp, but45.MouseUp, _
    but46.MouseUp, but47.MouseUp, but48.MouseUp, but49.MouseUp, but50.MouseUp, but51.MouseUp, but52.MouseUp, but53.MouseUp, but54.MouseUp, _
    but57.MouseUp, but58.MouseUp, but59.MouseUp, but60.MouseUp, but61.MouseUp, but62.MouseUp, but63.MouseUp, but64.MouseUp, but65.MouseUp, _
    but66.MouseUp, but71.MouseUp, butBackspace.MouseUp, butEnter.MouseUp, butTab.MouseUp, butClear.MouseUp, but15.MouseUp, butEscape.MouseUp

        ' Blocks the UI thread for 20 ms before the resting colour is restored.
        System.Threading.Thread.Sleep(20)
        Dim but As Button = DirectCast(sender, Button)

        If but Is Me.butEnter Then
            but.BackColor = Color.Green

        ElseIf but Is Me.butEscape Then
            but.BackColor = Color.Salmon
        Else
            but.BackColor = SystemColors.Control
        End If

    End Sub

    ''' <summary>
    ''' Pressed colours are darker versions of the resting ones for Enter and Escape, and the
    ''' highlight colour for other keys.
    ''' </summary>
    Private Sub butKeypad_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _
    but16.MouseDown, but17.MouseDown, but18.MouseDown, but19.MouseDown, but20.MouseDown, but21.MouseDown, but22.MouseDown, but23.MouseDown, but24.MouseDown, _
    but25.MouseDown, but26.MouseDown, but27.MouseDown, but30.MouseDown, but31.MouseDown, but32.MouseDown, but33.MouseDown, but34.MouseDown, but35.MouseDown, _
    but36.MouseDown, but37.MouseDown, but38.MouseDown, but39.MouseDown, but40.MouseDown, but41.MouseDown, but42.MouseDown, but44.MouseDown, but45.MouseDown, _
    but46.MouseDown, but47.MouseDown, but48.MouseDown, but49.MouseDown, but50.MouseDown, but51.MouseDown, but52.MouseDown, but53.MouseDown, but54.MouseDown, _
    but57.MouseDown, but58.MouseDown, but59.MouseDown, but60.MouseDown, but61.MouseDown, but62.MouseDown, but63.MouseDown, but64.MouseDown, but65.MouseDown, _
    but66.MouseDown, but71.MouseDown, butBackspace.MouseDown, butEnter.MouseDown, butTab.MouseDown, butClear.MouseDown, but15.MouseDown, butEscape.MouseDown

        Dim but As Button = DirectCast(sender, Button)

        If but Is Me.butEnter Then
            but.BackColor = Color.DarkGreen
        ElseIf but Is Me.butEscape Then
            but.BackColor = Color.Tomato
        Else
            but.BackColor = SystemColors.Highlight
        End If

    End Sub

    ''' <summary>
    ''' Repeats the MouseDown colours; in Windows Forms MouseClick fires before MouseUp, so the
    ''' resting colour from MouseUp is what remains shown.
    ''' </summary>
    Private Sub butKeypad_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _
    but16.MouseClick, but17.MouseClick, but18.MouseClick, but19.MouseClick, but20.MouseClick, but21.MouseClick, but22.MouseClick, but23.MouseClick, but24.MouseClick, _
    but25.MouseClick, but26.MouseClick, but27.MouseClick, but30.MouseClick, but31.MouseClick, but32.MouseClick, but33.MouseClick, but34.MouseClick, but35.MouseClick, _
    but36.MouseClick, but37.MouseClick, but38.MouseClick, but39.MouseClick, but40.MouseClick, but41.MouseClick, but42.MouseClick, but44.MouseClick, but45.MouseClick, _
    but46.MouseClick, but47.MouseClick, but48.MouseClick, but49.MouseClick, but50.MouseClick, but51.MouseClick, but52.MouseClick, but53.MouseClick, but54.MouseClick, _
    but57.MouseClick, but58.MouseClick, but59.MouseClick, but60.MouseClick, but61.MouseClick, but62.MouseClick, but63.MouseClick, but64.MouseClick, but65.MouseClick, _
    but66.MouseClick, but71.MouseClick, butBackspace.MouseClick, butEnter.MouseClick, butTab.MouseClick, butClear.MouseClick, but15.MouseClick, butEscape.MouseClick

        Dim but As Button = DirectCast(sender, Button)

        If but Is Me.butEnter Then
            but.BackColor = Color.DarkGreen
        ElseIf but Is Me.butEscape Then
            but.BackColor = Color.Tomato
        Else
            but.BackColor = SystemColors.Highlight
        End If

    End Sub

End Class
