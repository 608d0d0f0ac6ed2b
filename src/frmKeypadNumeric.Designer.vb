<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKeypadNumeric
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblPrompt = New System.Windows.Forms.Label()
        Me.txtText = New System.Windows.Forms.TextBox()
        Me.but7 = New System.Windows.Forms.Button()
        Me.but8 = New System.Windows.Forms.Button()
        Me.but9 = New System.Windows.Forms.Button()
        Me.but4 = New System.Windows.Forms.Button()
        Me.but5 = New System.Windows.Forms.Button()
        Me.but6 = New System.Windows.Forms.Button()
        Me.but1 = New System.Windows.Forms.Button()
        Me.but2 = New System.Windows.Forms.Button()
        Me.but3 = New System.Windows.Forms.Button()
        Me.butDot = New System.Windows.Forms.Button()
        Me.but0 = New System.Windows.Forms.Button()
        Me.butBackspace = New System.Windows.Forms.Button()
        Me.butClear = New System.Windows.Forms.Button()
        Me.butEscape = New System.Windows.Forms.Button()
        Me.butEnter = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblPrompt
        '
        Me.lblPrompt.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrompt.Location = New System.Drawing.Point(5, 13)
        Me.lblPrompt.Name = "lblPrompt"
        Me.lblPrompt.Size = New System.Drawing.Size(320, 32)
        Me.lblPrompt.TabIndex = 16
        Me.lblPrompt.Text = "Enter value:"
        '
        'txtText
        '
        Me.txtText.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtText.Location = New System.Drawing.Point(5, 49)
        Me.txtText.Margin = New System.Windows.Forms.Padding(0)
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New System.Drawing.Size(320, 44)
        Me.txtText.TabIndex = 0
        '
        'but7
        '
        Me.but7.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but7.Location = New System.Drawing.Point(5, 109)
        Me.but7.Margin = New System.Windows.Forms.Padding(0)
        Me.but7.Name = "but7"
        Me.but7.Size = New System.Drawing.Size(104, 72)
        Me.but7.TabIndex = 1
        Me.but7.Text = "7"
        Me.but7.UseVisualStyleBackColor = True
        '
        'but8
        '
        Me.but8.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but8.Location = New System.Drawing.Point(113, 109)
        Me.but8.Margin = New System.Windows.Forms.Padding(0)
        Me.but8.Name = "but8"
        Me.but8.Size = New System.Drawing.Size(104, 72)
        Me.but8.TabIndex = 2
        Me.but8.Text = "8"
        Me.but8.UseVisualStyleBackColor = True
        '
        'but9
        '
        Me.but9.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but9.Location = New System.Drawing.Point(221, 109)
        Me.but9.Margin = New System.Windows.Forms.Padding(0)
        Me.but9.Name = "but9"
        Me.but9.Size = New System.Drawing.Size(104, 72)
        Me.but9.TabIndex = 3
        Me.but9.Text = "9"
        Me.but9.UseVisualStyleBackColor = True
        '
        'but4
        '
        Me.but4.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but4.Location = New System.Drawing.Point(5, 184)
        Me.but4.Margin = New System.Windows.Forms.Padding(0)
        Me.but4.Name = "but4"
        Me.but4.Size = New System.Drawing.Size(104, 72)
        Me.but4.TabIndex = 4
        Me.but4.Text = "4"
        Me.but4.UseVisualStyleBackColor = True
        '
        'but5
        '
        Me.but5.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but5.Location = New System.Drawing.Point(113, 184)
        Me.but5.Margin = New System.Windows.Forms.Padding(0)
        Me.but5.Name = "but5"
        Me.but5.Size = New System.Drawing.Size(104, 72)
        Me.but5.TabIndex = 5
        Me.but5.Text = "5"
        Me.but5.UseVisualStyleBackColor = True
        '
        'but6
        '
        Me.but6.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but6.Location = New System.Drawing.Point(221, 184)
        Me.but6.Margin = New System.Windows.Forms.Padding(0)
        Me.but6.Name = "but6"
        Me.but6.Size = New System.Drawing.Size(104, 72)
        Me.but6.TabIndex = 6
        Me.but6.Text = "6"
        Me.but6.UseVisualStyleBackColor = True
        '
        'but1
        '
        Me.but1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but1.Location = New System.Drawing.Point(5, 259)
        Me.but1.Margin = New System.Windows.Forms.Padding(0)
        Me.but1.Name = "but1"
        Me.but1.Size = New System.Drawing.Size(104, 72)
        Me.but1.TabIndex = 7
        Me.but1.Text = "1"
        Me.but1.UseVisualStyleBackColor = True
        '
        'but2
        '
        Me.but2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but2.Location = New System.Drawing.Point(113, 259)
        Me.but2.Margin = New System.Windows.Forms.Padding(0)
        Me.but2.Name = "but2"
        Me.but2.Size = New System.Drawing.Size(104, 72)
        Me.but2.TabIndex = 8
        Me.but2.Text = "2"
        Me.but2.UseVisualStyleBackColor = True
        '
        'but3
        '
        Me.but3.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but3.Location = New System.Drawing.Point(221, 259)
        Me.but3.Margin = New System.Windows.Forms.Padding(0)
        Me.but3.Name = "but3"
        Me.but3.Size = New System.Drawing.Size(104, 72)
        Me.but3.TabIndex = 9
        Me.but3.Text = "3"
        Me.but3.UseVisualStyleBackColor = True
        '
        'butDot
        '
        Me.butDot.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butDot.Location = New System.Drawing.Point(5, 334)
        Me.butDot.Margin = New System.Windows.Forms.Padding(0)
        Me.butDot.Name = "butDot"
        Me.butDot.Size = New System.Drawing.Size(104, 72)
        Me.butDot.TabIndex = 10
        Me.butDot.Text = "."
        Me.butDot.UseVisualStyleBackColor = True
        '
        'but0
        '
        Me.but0.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.but0.Location = New System.Drawing.Point(113, 334)
        Me.but0.Margin = New System.Windows.Forms.Padding(0)
        Me.but0.Name = "but0"
        Me.but0.Size = New System.Drawing.Size(104, 72)
        Me.but0.TabIndex = 11
        Me.but0.Text = "0"
        Me.but0.UseVisualStyleBackColor = True
        '
        'butBackspace
        '
        Me.butBackspace.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butBackspace.Location = New System.Drawing.Point(221, 334)
        Me.butBackspace.Margin = New System.Windows.Forms.Padding(0)
        Me.butBackspace.Name = "butBackspace"
        Me.butBackspace.Size = New System.Drawing.Size(104, 72)
        Me.butBackspace.TabIndex = 12
        Me.butBackspace.Text = "←"
        Me.butBackspace.UseVisualStyleBackColor = True
        '
        'butClear
        '
        Me.butClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butClear.Location = New System.Drawing.Point(5, 409)
        Me.butClear.Margin = New System.Windows.Forms.Padding(0)
        Me.butClear.Name = "butClear"
        Me.butClear.Size = New System.Drawing.Size(104, 72)
        Me.butClear.TabIndex = 13
        Me.butClear.Text = "Clear"
        Me.butClear.UseVisualStyleBackColor = True
        '
        'butEscape
        '
        Me.butEscape.BackColor = System.Drawing.Color.Salmon
        Me.butEscape.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butEscape.Location = New System.Drawing.Point(113, 409)
        Me.butEscape.Margin = New System.Windows.Forms.Padding(0)
        Me.butEscape.Name = "butEscape"
        Me.butEscape.Size = New System.Drawing.Size(104, 72)
        Me.butEscape.TabIndex = 14
        Me.butEscape.Text = "Cancel"
        Me.butEscape.UseVisualStyleBackColor = False
        '
        'butEnter
        '
        Me.butEnter.BackColor = System.Drawing.Color.Green
        Me.butEnter.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butEnter.Location = New System.Drawing.Point(221, 409)
        Me.butEnter.Margin = New System.Windows.Forms.Padding(0)
        Me.butEnter.Name = "butEnter"
        Me.butEnter.Size = New System.Drawing.Size(104, 72)
        Me.butEnter.TabIndex = 15
        Me.butEnter.Text = "Enter"
        Me.butEnter.UseVisualStyleBackColor = False
        '
        'frmKeypadNumeric
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(330, 486)
        Me.ControlBox = False
        Me.Controls.Add(Me.butEnter)
        Me.Controls.Add(Me.butEscape)
        Me.Controls.Add(Me.butClear)
        Me.Controls.Add(Me.butBackspace)
        Me.Controls.Add(Me.but0)
        Me.Controls.Add(Me.butDot)
        Me.Controls.Add(Me.but3)
        Me.Controls.Add(Me.but2)
        Me.Controls.Add(Me.but1)
        Me.Controls.Add(Me.but6)
        Me.Controls.Add(Me.but5)
        Me.Controls.Add(Me.but4)
        Me.Controls.Add(Me.but9)
        Me.Controls.Add(Me.but8)
        Me.Controls.Add(Me.but7)
        Me.Controls.Add(Me.txtText)
        Me.Controls.Add(Me.lblPrompt)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKeypadNumeric"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Keypad"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblPrompt As System.Windows.Forms.Label
    Friend WithEvents txtText As System.Windows.Forms.TextBox
    Friend WithEvents but7 As System.Windows.Forms.Button
    Friend WithEvents but8 As System.Windows.Forms.Button
    Friend WithEvents but9 As System.Windows.Forms.Button
    Friend WithEvents but4 As System.Windows.Forms.Button
    Friend WithEvents but5 As System.Windows.Forms.Button
    Friend WithEvents but6 As System.Windows.Forms.Button
    Friend WithEvents but1 As System.Windows.Forms.Button
    Friend WithEvents but2 As System.Windows.Forms.Button
    Friend WithEvents but3 As System.Windows.Forms.Button
    Friend WithEvents butDot As System.Windows.Forms.Button
    Friend WithEvents but0 As System.Windows.Forms.Button
    Friend WithEvents butBackspace As System.Windows.Forms.Button
    Friend WithEvents butClear As System.Windows.Forms.Button
    Friend WithEvents butEscape As System.Windows.Forms.Button
    Friend WithEvents butEnter As System.Windows.Forms.Button
End Class
