<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucGraderPrinter
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.lblPrinterNo = New System.Windows.Forms.Label()
        Me.lblPrinterIPAddress = New System.Windows.Forms.Label()
        Me.grpLeftBay = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblLeftGraderProductCode = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblLeftPCSProductCode = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblLeftPCSProductDesc = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblLeftProductSize = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblLeftProductGrade = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblLeftGrowerID = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblLeftFieldID = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblLeftVendorID = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblLeftLabelName = New System.Windows.Forms.Label()
        Me.grpRightBay = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblRightGraderProductCode = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblRightPCSProductCode = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblRightPCSProductDesc = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblRightProductSize = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblRightProductGrade = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblRightGrowerID = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblRightFieldID = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblRightVendorID = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lblRightLabelName = New System.Windows.Forms.Label()
        Me.grpLeftBay.SuspendLayout()
        Me.grpRightBay.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblPrinterNo
        '
        Me.lblPrinterNo.AutoSize = True
        Me.lblPrinterNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrinterNo.Location = New System.Drawing.Point(6, 6)
        Me.lblPrinterNo.Name = "lblPrinterNo"
        Me.lblPrinterNo.Size = New System.Drawing.Size(80, 24)
        Me.lblPrinterNo.TabIndex = 0
        Me.lblPrinterNo.Text = "Printer ..."
        '
        'lblPrinterIPAddress
        '
        Me.lblPrinterIPAddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrinterIPAddress.Location = New System.Drawing.Point(236, 6)
        Me.lblPrinterIPAddress.Name = "lblPrinterIPAddress"
        Me.lblPrinterIPAddress.Size = New System.Drawing.Size(224, 24)
        Me.lblPrinterIPAddress.TabIndex = 1
        Me.lblPrinterIPAddress.Text = "..."
        Me.lblPrinterIPAddress.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'grpLeftBay
        '
        Me.grpLeftBay.Cursor = System.Windows.Forms.Cursors.Hand
        Me.grpLeftBay.Controls.Add(Me.lblLeftGraderProductCode)
        Me.grpLeftBay.Controls.Add(Me.lblLeftPCSProductCode)
        Me.grpLeftBay.Controls.Add(Me.lblLeftPCSProductDesc)
        Me.grpLeftBay.Controls.Add(Me.lblLeftProductSize)
        Me.grpLeftBay.Controls.Add(Me.lblLeftProductGrade)
        Me.grpLeftBay.Controls.Add(Me.lblLeftGrowerID)
        Me.grpLeftBay.Controls.Add(Me.lblLeftFieldID)
        Me.grpLeftBay.Controls.Add(Me.lblLeftVendorID)
        Me.grpLeftBay.Controls.Add(Me.lblLeftLabelName)
        Me.grpLeftBay.Controls.Add(Me.Label1)
        Me.grpLeftBay.Controls.Add(Me.Label2)
        Me.grpLeftBay.Controls.Add(Me.Label3)
        Me.grpLeftBay.Controls.Add(Me.Label4)
        Me.grpLeftBay.Controls.Add(Me.Label5)
        Me.grpLeftBay.Controls.Add(Me.Label6)
        Me.grpLeftBay.Controls.Add(Me.Label7)
        Me.grpLeftBay.Controls.Add(Me.Label8)
        Me.grpLeftBay.Controls.Add(Me.Label9)
        Me.grpLeftBay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpLeftBay.Location = New System.Drawing.Point(6, 36)
        Me.grpLeftBay.Name = "grpLeftBay"
        Me.grpLeftBay.Size = New System.Drawing.Size(224, 246)
        Me.grpLeftBay.TabIndex = 2
        Me.grpLeftBay.TabStop = False
        Me.grpLeftBay.Text = "Left - Bay ..."
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Grader Product:"
        '
        'lblLeftGraderProductCode
        '
        Me.lblLeftGraderProductCode.AutoEllipsis = True
        Me.lblLeftGraderProductCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLeftGraderProductCode.Location = New System.Drawing.Point(96, 24)
        Me.lblLeftGraderProductCode.Name = "lblLeftGraderProductCode"
        Me.lblLeftGraderProductCode.Size = New System.Drawing.Size(122, 20)
        Me.lblLeftGraderProductCode.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "PCS Product:"
        '
        'lblLeftPCSProductCode
        '
        Me.lblLeftPCSProductCode.AutoEllipsis = True
        Me.lblLeftPCSProductCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLeftPCSProductCode.Location = New System.Drawing.Point(96, 48)
        Me.lblLeftPCSProductCode.Name = "lblLeftPCSProductCode"
        Me.lblLeftPCSProductCode.Size = New System.Drawing.Size(122, 20)
        Me.lblLeftPCSProductCode.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 20)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Description:"
        '
        'lblLeftPCSProductDesc
        '
        Me.lblLeftPCSProductDesc.AutoEllipsis = True
        Me.lblLeftPCSProductDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLeftPCSProductDesc.Location = New System.Drawing.Point(96, 72)
        Me.lblLeftPCSProductDesc.Name = "lblLeftPCSProductDesc"
        Me.lblLeftPCSProductDesc.Size = New System.Drawing.Size(122, 20)
        Me.lblLeftPCSProductDesc.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 20)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Size:"
        '
        'lblLeftProductSize
        '
        Me.lblLeftProductSize.AutoEllipsis = True
        Me.lblLeftProductSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLeftProductSize.Location = New System.Drawing.Point(96, 96)
        Me.lblLeftProductSize.Name = "lblLeftProductSize"
        Me.lblLeftProductSize.Size = New System.Drawing.Size(122, 20)
        Me.lblLeftProductSize.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(6, 120)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 20)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Grade:"
        '
        'lblLeftProductGrade
        '
        Me.lblLeftProductGrade.AutoEllipsis = True
        Me.lblLeftProductGrade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLeftProductGrade.Location = New System.Drawing.Point(96, 120)
        Me.lblLeftProductGrade.Name = "lblLeftProductGrade"
        Me.lblLeftProductGrade.Size = New System.Drawing.Size(122, 20)
        Me.lblLeftProductGrade.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(6, 144)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(90, 20)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Grower ID:"
        '
        'lblLeftGrowerID
        '
        Me.lblLeftGrowerID.AutoEllipsis = True
        Me.lblLeftGrowerID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLeftGrowerID.Location = New System.Drawing.Point(96, 144)
        Me.lblLeftGrowerID.Name = "lblLeftGrowerID"
        Me.lblLeftGrowerID.Size = New System.Drawing.Size(122, 20)
        Me.lblLeftGrowerID.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(6, 168)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(90, 20)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Field ID:"
        '
        'lblLeftFieldID
        '
        Me.lblLeftFieldID.AutoEllipsis = True
        Me.lblLeftFieldID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLeftFieldID.Location = New System.Drawing.Point(96, 168)
        Me.lblLeftFieldID.Name = "lblLeftFieldID"
        Me.lblLeftFieldID.Size = New System.Drawing.Size(122, 20)
        Me.lblLeftFieldID.TabIndex = 13
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(6, 192)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(90, 20)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Vendor ID:"
        '
        'lblLeftVendorID
        '
        Me.lblLeftVendorID.AutoEllipsis = True
        Me.lblLeftVendorID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLeftVendorID.Location = New System.Drawing.Point(96, 192)
        Me.lblLeftVendorID.Name = "lblLeftVendorID"
        Me.lblLeftVendorID.Size = New System.Drawing.Size(122, 20)
        Me.lblLeftVendorID.TabIndex = 15
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(6, 216)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(90, 20)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "Label:"
        '
        'lblLeftLabelName
        '
        Me.lblLeftLabelName.AutoEllipsis = True
        Me.lblLeftLabelName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLeftLabelName.Location = New System.Drawing.Point(96, 216)
        Me.lblLeftLabelName.Name = "lblLeftLabelName"
        Me.lblLeftLabelName.Size = New System.Drawing.Size(122, 20)
        Me.lblLeftLabelName.TabIndex = 17
        '
        'grpRightBay
        '
        Me.grpRightBay.Cursor = System.Windows.Forms.Cursors.Hand
        Me.grpRightBay.Controls.Add(Me.lblRightGraderProductCode)
        Me.grpRightBay.Controls.Add(Me.lblRightPCSProductCode)
        Me.grpRightBay.Controls.Add(Me.lblRightPCSProductDesc)
        Me.grpRightBay.Controls.Add(Me.lblRightProductSize)
        Me.grpRightBay.Controls.Add(Me.lblRightProductGrade)
        Me.grpRightBay.Controls.Add(Me.lblRightGrowerID)
        Me.grpRightBay.Controls.Add(Me.lblRightFieldID)
        Me.grpRightBay.Controls.Add(Me.lblRightVendorID)
        Me.grpRightBay.Controls.Add(Me.lblRightLabelName)
        Me.grpRightBay.Controls.Add(Me.Label10)
        Me.grpRightBay.Controls.Add(Me.Label11)
        Me.grpRightBay.Controls.Add(Me.Label12)
        Me.grpRightBay.Controls.Add(Me.Label13)
        Me.grpRightBay.Controls.Add(Me.Label14)
        Me.grpRightBay.Controls.Add(Me.Label15)
        Me.grpRightBay.Controls.Add(Me.Label16)
        Me.grpRightBay.Controls.Add(Me.Label17)
        Me.grpRightBay.Controls.Add(Me.Label18)
        Me.grpRightBay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpRightBay.Location = New System.Drawing.Point(236, 36)
        Me.grpRightBay.Name = "grpRightBay"
        Me.grpRightBay.Size = New System.Drawing.Size(224, 246)
        Me.grpRightBay.TabIndex = 3
        Me.grpRightBay.TabStop = False
        Me.grpRightBay.Text = "Right - Bay ..."
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(6, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(90, 20)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Grader Product:"
        '
        'lblRightGraderProductCode
        '
        Me.lblRightGraderProductCode.AutoEllipsis = True
        Me.lblRightGraderProductCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRightGraderProductCode.Location = New System.Drawing.Point(96, 24)
        Me.lblRightGraderProductCode.Name = "lblRightGraderProductCode"
        Me.lblRightGraderProductCode.Size = New System.Drawing.Size(122, 20)
        Me.lblRightGraderProductCode.TabIndex = 1
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(6, 48)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(90, 20)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "PCS Product:"
        '
        'lblRightPCSProductCode
        '
        Me.lblRightPCSProductCode.AutoEllipsis = True
        Me.lblRightPCSProductCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRightPCSProductCode.Location = New System.Drawing.Point(96, 48)
        Me.lblRightPCSProductCode.Name = "lblRightPCSProductCode"
        Me.lblRightPCSProductCode.Size = New System.Drawing.Size(122, 20)
        Me.lblRightPCSProductCode.TabIndex = 3
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(6, 72)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(90, 20)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "Description:"
        '
        'lblRightPCSProductDesc
        '
        Me.lblRightPCSProductDesc.AutoEllipsis = True
        Me.lblRightPCSProductDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRightPCSProductDesc.Location = New System.Drawing.Point(96, 72)
        Me.lblRightPCSProductDesc.Name = "lblRightPCSProductDesc"
        Me.lblRightPCSProductDesc.Size = New System.Drawing.Size(122, 20)
        Me.lblRightPCSProductDesc.TabIndex = 5
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(6, 96)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(90, 20)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "Size:"
        '
        'lblRightProductSize
        '
        Me.lblRightProductSize.AutoEllipsis = True
        Me.lblRightProductSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRightProductSize.Location = New System.Drawing.Point(96, 96)
        Me.lblRightProductSize.Name = "lblRightProductSize"
        Me.lblRightProductSize.Size = New System.Drawing.Size(122, 20)
        Me.lblRightProductSize.TabIndex = 7
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(6, 120)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(90, 20)
        Me.Label14.TabIndex = 8
        Me.Label14.Text = "Grade:"
        '
        'lblRightProductGrade
        '
        Me.lblRightProductGrade.AutoEllipsis = True
        Me.lblRightProductGrade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRightProductGrade.Location = New System.Drawing.Point(96, 120)
        Me.lblRightProductGrade.Name = "lblRightProductGrade"
        Me.lblRightProductGrade.Size = New System.Drawing.Size(122, 20)
        Me.lblRightProductGrade.TabIndex = 9
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(6, 144)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(90, 20)
        Me.Label15.TabIndex = 10
        Me.Label15.Text = "Grower ID:"
        '
        'lblRightGrowerID
        '
        Me.lblRightGrowerID.AutoEllipsis = True
        Me.lblRightGrowerID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRightGrowerID.Location = New System.Drawing.Point(96, 144)
        Me.lblRightGrowerID.Name = "lblRightGrowerID"
        Me.lblRightGrowerID.Size = New System.Drawing.Size(122, 20)
        Me.lblRightGrowerID.TabIndex = 11
        '
        'Label16
        '
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(6, 168)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(90, 20)
        Me.Label16.TabIndex = 12
        Me.Label16.Text = "Field ID:"
        '
        'lblRightFieldID
        '
        Me.lblRightFieldID.AutoEllipsis = True
        Me.lblRightFieldID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRightFieldID.Location = New System.Drawing.Point(96, 168)
        Me.lblRightFieldID.Name = "lblRightFieldID"
        Me.lblRightFieldID.Size = New System.Drawing.Size(122, 20)
        Me.lblRightFieldID.TabIndex = 13
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(6, 192)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(90, 20)
        Me.Label17.TabIndex = 14
        Me.Label17.Text = "Vendor ID:"
        '
        'lblRightVendorID
        '
        Me.lblRightVendorID.AutoEllipsis = True
        Me.lblRightVendorID.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRightVendorID.Location = New System.Drawing.Point(96, 192)
        Me.lblRightVendorID.Name = "lblRightVendorID"
        Me.lblRightVendorID.Size = New System.Drawing.Size(122, 20)
        Me.lblRightVendorID.TabIndex = 15
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(6, 216)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(90, 20)
        Me.Label18.TabIndex = 16
        Me.Label18.Text = "Label:"
        '
        'lblRightLabelName
        '
        Me.lblRightLabelName.AutoEllipsis = True
        Me.lblRightLabelName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRightLabelName.Location = New System.Drawing.Point(96, 216)
        Me.lblRightLabelName.Name = "lblRightLabelName"
        Me.lblRightLabelName.Size = New System.Drawing.Size(122, 20)
        Me.lblRightLabelName.TabIndex = 17
        '
        'ucGraderPrinter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.grpRightBay)
        Me.Controls.Add(Me.grpLeftBay)
        Me.Controls.Add(Me.lblPrinterIPAddress)
        Me.Controls.Add(Me.lblPrinterNo)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "ucGraderPrinter"
        Me.Size = New System.Drawing.Size(468, 290)
        Me.grpLeftBay.ResumeLayout(False)
        Me.grpRightBay.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblPrinterNo As System.Windows.Forms.Label
    Friend WithEvents lblPrinterIPAddress As System.Windows.Forms.Label
    Friend WithEvents grpLeftBay As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblLeftGraderProductCode As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblLeftPCSProductCode As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblLeftPCSProductDesc As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblLeftProductSize As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblLeftProductGrade As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblLeftGrowerID As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblLeftFieldID As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblLeftVendorID As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblLeftLabelName As System.Windows.Forms.Label
    Friend WithEvents grpRightBay As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblRightGraderProductCode As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblRightPCSProductCode As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblRightPCSProductDesc As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblRightProductSize As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblRightProductGrade As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblRightGrowerID As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblRightFieldID As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents lblRightVendorID As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lblRightLabelName As System.Windows.Forms.Label
End Class
