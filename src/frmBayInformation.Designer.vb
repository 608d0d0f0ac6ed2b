<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBayInformation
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblGraderProductCode = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblPCSProductCode = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblPCSProductDesc = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cboGrowerID = New System.Windows.Forms.ComboBox()
        Me.cboFieldID = New System.Windows.Forms.ComboBox()
        Me.lblVendorID = New System.Windows.Forms.Label()
        Me.lblProductGrade = New System.Windows.Forms.Label()
        Me.lblProductSize = New System.Windows.Forms.Label()
        Me.cboLabelFormat = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnSaveAndSend = New System.Windows.Forms.Button()
        Me.lblPleaseWait = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitle
        '
        Me.lblTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(17, 11)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(752, 43)
        Me.lblTitle.TabIndex = 12
        Me.lblTitle.Text = "Bay ..."
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label1.Location = New System.Drawing.Point(8, 106)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(138, 16)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Grader Product Code:"
        '
        'lblGraderProductCode
        '
        Me.lblGraderProductCode.AutoSize = True
        Me.lblGraderProductCode.Location = New System.Drawing.Point(172, 106)
        Me.lblGraderProductCode.Name = "lblGraderProductCode"
        Me.lblGraderProductCode.Size = New System.Drawing.Size(17, 16)
        Me.lblGraderProductCode.TabIndex = 13
        Me.lblGraderProductCode.Text = "..."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label2.Location = New System.Drawing.Point(8, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(123, 16)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "PCS Product Code:"
        '
        'lblPCSProductCode
        '
        Me.lblPCSProductCode.AutoSize = True
        Me.lblPCSProductCode.Location = New System.Drawing.Point(172, 24)
        Me.lblPCSProductCode.Name = "lblPCSProductCode"
        Me.lblPCSProductCode.Size = New System.Drawing.Size(17, 16)
        Me.lblPCSProductCode.TabIndex = 13
        Me.lblPCSProductCode.Text = "..."
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label4.Location = New System.Drawing.Point(8, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(158, 16)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "PCS Product Description:"
        '
        'lblPCSProductDesc
        '
        Me.lblPCSProductDesc.AutoSize = True
        Me.lblPCSProductDesc.Location = New System.Drawing.Point(172, 60)
        Me.lblPCSProductDesc.Name = "lblPCSProductDesc"
        Me.lblPCSProductDesc.Size = New System.Drawing.Size(17, 16)
        Me.lblPCSProductDesc.TabIndex = 13
        Me.lblPCSProductDesc.Text = "..."
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label6.Location = New System.Drawing.Point(8, 143)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(86, 16)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Product Size:"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(637, 490)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(137, 50)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.cboGrowerID)
        Me.GroupBox1.Controls.Add(Me.cboFieldID)
        Me.GroupBox1.Controls.Add(Me.lblVendorID)
        Me.GroupBox1.Controls.Add(Me.lblProductGrade)
        Me.GroupBox1.Controls.Add(Me.lblProductSize)
        Me.GroupBox1.Controls.Add(Me.cboLabelFormat)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.lblPCSProductDesc)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.lblPCSProductCode)
        Me.GroupBox1.Controls.Add(Me.lblGraderProductCode)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 57)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(763, 426)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'cboGrowerID
        '
        Me.cboGrowerID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGrowerID.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.cboGrowerID.FormattingEnabled = True
        Me.cboGrowerID.Location = New System.Drawing.Point(175, 254)
        Me.cboGrowerID.Name = "cboGrowerID"
        Me.cboGrowerID.Size = New System.Drawing.Size(315, 33)
        Me.cboGrowerID.TabIndex = 1
        '
        'cboFieldID
        '
        Me.cboFieldID.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFieldID.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.cboFieldID.FormattingEnabled = True
        Me.cboFieldID.Location = New System.Drawing.Point(175, 293)
        Me.cboFieldID.Name = "cboFieldID"
        Me.cboFieldID.Size = New System.Drawing.Size(315, 33)
        Me.cboFieldID.TabIndex = 2
        '
        'lblVendorID
        '
        Me.lblVendorID.AutoSize = True
        Me.lblVendorID.Location = New System.Drawing.Point(173, 217)
        Me.lblVendorID.Name = "lblVendorID"
        Me.lblVendorID.Size = New System.Drawing.Size(17, 16)
        Me.lblVendorID.TabIndex = 15
        Me.lblVendorID.Text = "..."
        '
        'lblProductGrade
        '
        Me.lblProductGrade.AutoSize = True
        Me.lblProductGrade.Location = New System.Drawing.Point(172, 182)
        Me.lblProductGrade.Name = "lblProductGrade"
        Me.lblProductGrade.Size = New System.Drawing.Size(17, 16)
        Me.lblProductGrade.TabIndex = 15
        Me.lblProductGrade.Text = "..."
        '
        'lblProductSize
        '
        Me.lblProductSize.AutoSize = True
        Me.lblProductSize.Location = New System.Drawing.Point(172, 143)
        Me.lblProductSize.Name = "lblProductSize"
        Me.lblProductSize.Size = New System.Drawing.Size(17, 16)
        Me.lblProductSize.TabIndex = 14
        Me.lblProductSize.Text = "..."
        '
        'cboLabelFormat
        '
        Me.cboLabelFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLabelFormat.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!)
        Me.cboLabelFormat.FormattingEnabled = True
        Me.cboLabelFormat.Location = New System.Drawing.Point(175, 332)
        Me.cboLabelFormat.Name = "cboLabelFormat"
        Me.cboLabelFormat.Size = New System.Drawing.Size(315, 33)
        Me.cboLabelFormat.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label7.Location = New System.Drawing.Point(8, 264)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(70, 16)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Grower ID:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label9.Location = New System.Drawing.Point(8, 342)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(90, 16)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "Label Format:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label5.Location = New System.Drawing.Point(8, 303)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(57, 16)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Field ID:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label8.Location = New System.Drawing.Point(8, 217)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(71, 16)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "Vendor ID:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Label3.Location = New System.Drawing.Point(8, 182)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(98, 16)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Product Grade:"
        '
        'btnSaveAndSend
        '
        Me.btnSaveAndSend.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveAndSend.Location = New System.Drawing.Point(434, 490)
        Me.btnSaveAndSend.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSaveAndSend.Name = "btnSaveAndSend"
        Me.btnSaveAndSend.Size = New System.Drawing.Size(195, 50)
        Me.btnSaveAndSend.TabIndex = 1
        Me.btnSaveAndSend.Text = "Send to Printer and Close"
        Me.btnSaveAndSend.UseVisualStyleBackColor = True
        '
        'lblPleaseWait
        '
        Me.lblPleaseWait.AutoSize = True
        Me.lblPleaseWait.ForeColor = System.Drawing.Color.Red
        Me.lblPleaseWait.Location = New System.Drawing.Point(277, 507)
        Me.lblPleaseWait.Name = "lblPleaseWait"
        Me.lblPleaseWait.Size = New System.Drawing.Size(90, 16)
        Me.lblPleaseWait.TabIndex = 34
        Me.lblPleaseWait.Text = "Please Wait..."
        Me.lblPleaseWait.Visible = False
        '
        'frmBayInformation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(787, 553)
        Me.Controls.Add(Me.lblPleaseWait)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnSaveAndSend)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblTitle)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBayInformation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Bay Information"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblGraderProductCode As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblPCSProductCode As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblPCSProductDesc As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSaveAndSend As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboLabelFormat As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblProductGrade As System.Windows.Forms.Label
    Friend WithEvents lblProductSize As System.Windows.Forms.Label
    Friend WithEvents cboGrowerID As System.Windows.Forms.ComboBox
    Friend WithEvents cboFieldID As System.Windows.Forms.ComboBox
    Friend WithEvents lblVendorID As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblPleaseWait As System.Windows.Forms.Label
End Class
