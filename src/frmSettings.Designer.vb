<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettings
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
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnGraderDatabase = New System.Windows.Forms.Button()
        Me.btnPCSDatabase = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtVendorID = New System.Windows.Forms.TextBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.numScheduleEvery = New System.Windows.Forms.NumericUpDown()
        Me.dtpScheduleAt = New System.Windows.Forms.DateTimePicker()
        Me.rdbScheduleEvery = New System.Windows.Forms.RadioButton()
        Me.rdbScheduleAt = New System.Windows.Forms.RadioButton()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtTimeServerPort = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.numScheduleEvery, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(17, 40)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(996, 52)
        Me.lblTitle.TabIndex = 10
        Me.lblTitle.Text = "General Settings"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnGraderDatabase)
        Me.GroupBox1.Controls.Add(Me.btnPCSDatabase)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtTimeServerPort)
        Me.GroupBox1.Controls.Add(Me.txtVendorID)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 87)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(1004, 209)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "General"
        '
        'btnGraderDatabase
        '
        Me.btnGraderDatabase.Location = New System.Drawing.Point(337, 134)
        Me.btnGraderDatabase.Margin = New System.Windows.Forms.Padding(4)
        Me.btnGraderDatabase.Name = "btnGraderDatabase"
        Me.btnGraderDatabase.Size = New System.Drawing.Size(137, 50)
        Me.btnGraderDatabase.TabIndex = 4
        Me.btnGraderDatabase.Text = "Grader Database"
        Me.btnGraderDatabase.UseVisualStyleBackColor = True
        '
        'btnPCSDatabase
        '
        Me.btnPCSDatabase.Location = New System.Drawing.Point(192, 134)
        Me.btnPCSDatabase.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPCSDatabase.Name = "btnPCSDatabase"
        Me.btnPCSDatabase.Size = New System.Drawing.Size(137, 50)
        Me.btnPCSDatabase.TabIndex = 3
        Me.btnPCSDatabase.Text = "PCS Database"
        Me.btnPCSDatabase.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(41, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 16)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "Vendor ID:"
        '
        'txtVendorID
        '
        Me.txtVendorID.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVendorID.Location = New System.Drawing.Point(192, 38)
        Me.txtVendorID.Name = "txtVendorID"
        Me.txtVendorID.Size = New System.Drawing.Size(366, 31)
        Me.txtVendorID.TabIndex = 1
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(876, 690)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(137, 50)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(731, 690)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(137, 50)
        Me.btnSave.TabIndex = 2
        Me.btnSave.Text = "Save and Close"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.numScheduleEvery)
        Me.GroupBox2.Controls.Add(Me.dtpScheduleAt)
        Me.GroupBox2.Controls.Add(Me.rdbScheduleEvery)
        Me.GroupBox2.Controls.Add(Me.rdbScheduleAt)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Location = New System.Drawing.Point(9, 303)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(1004, 130)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Sync Schedule"
        '
        'numScheduleEvery
        '
        Me.numScheduleEvery.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.numScheduleEvery.Location = New System.Drawing.Point(270, 77)
        Me.numScheduleEvery.Maximum = New Decimal(New Integer() {2880, 0, 0, 0})
        Me.numScheduleEvery.Name = "numScheduleEvery"
        Me.numScheduleEvery.Size = New System.Drawing.Size(124, 31)
        Me.numScheduleEvery.TabIndex = 5
        Me.numScheduleEvery.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'dtpScheduleAt
        '
        Me.dtpScheduleAt.CustomFormat = "hh:mm tt"
        Me.dtpScheduleAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.dtpScheduleAt.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpScheduleAt.Location = New System.Drawing.Point(270, 28)
        Me.dtpScheduleAt.Name = "dtpScheduleAt"
        Me.dtpScheduleAt.ShowUpDown = True
        Me.dtpScheduleAt.Size = New System.Drawing.Size(124, 31)
        Me.dtpScheduleAt.TabIndex = 3
        '
        'rdbScheduleEvery
        '
        Me.rdbScheduleEvery.AutoSize = True
        Me.rdbScheduleEvery.Location = New System.Drawing.Point(192, 84)
        Me.rdbScheduleEvery.Name = "rdbScheduleEvery"
        Me.rdbScheduleEvery.Size = New System.Drawing.Size(61, 20)
        Me.rdbScheduleEvery.TabIndex = 4
        Me.rdbScheduleEvery.Text = "Every"
        Me.rdbScheduleEvery.UseVisualStyleBackColor = True
        '
        'rdbScheduleAt
        '
        Me.rdbScheduleAt.AutoSize = True
        Me.rdbScheduleAt.Checked = True
        Me.rdbScheduleAt.Location = New System.Drawing.Point(192, 38)
        Me.rdbScheduleAt.Name = "rdbScheduleAt"
        Me.rdbScheduleAt.Size = New System.Drawing.Size(38, 20)
        Me.rdbScheduleAt.TabIndex = 2
        Me.rdbScheduleAt.TabStop = True
        Me.rdbScheduleAt.Text = "At"
        Me.rdbScheduleAt.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(400, 86)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(246, 16)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "minutes (If value is 0, start every second)"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(41, 32)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(69, 16)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "Daily Start"
        '
        'txtTimeServerPort
        '
        Me.txtTimeServerPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTimeServerPort.Location = New System.Drawing.Point(192, 75)
        Me.txtTimeServerPort.Name = "txtTimeServerPort"
        Me.txtTimeServerPort.Size = New System.Drawing.Size(366, 31)
        Me.txtTimeServerPort.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(41, 85)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 16)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "Time Server Port:"
        '
        'frmSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1019, 753)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblTitle)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "General Settings"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.numScheduleEvery, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtVendorID As System.Windows.Forms.TextBox
    Friend WithEvents btnPCSDatabase As System.Windows.Forms.Button
    Friend WithEvents btnGraderDatabase As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents numScheduleEvery As System.Windows.Forms.NumericUpDown
    Friend WithEvents dtpScheduleAt As System.Windows.Forms.DateTimePicker
    Friend WithEvents rdbScheduleEvery As System.Windows.Forms.RadioButton
    Friend WithEvents rdbScheduleAt As System.Windows.Forms.RadioButton
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTimeServerPort As System.Windows.Forms.TextBox
End Class
