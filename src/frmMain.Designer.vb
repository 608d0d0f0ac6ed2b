<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Me.components = New System.ComponentModel.Container()
        Me.UltraFlowLayoutManager1 = New Infragistics.Win.Misc.UltraFlowLayoutManager(Me.components)
        Me.panPrinter = New System.Windows.Forms.Panel()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.tstripDBServer = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tstripDBName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PCSDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GraderDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnPrinterSetting = New System.Windows.Forms.Button()
        Me.btnSendDataList = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnGeneralSetting = New System.Windows.Forms.Button()
        Me.btnAssignOperatorRFID = New System.Windows.Forms.Button()
        Me.btnPullDataFromGraderMachine = New System.Windows.Forms.Button()
        Me.btnSendDefaultValues = New System.Windows.Forms.Button()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.bgWorkerPullData = New System.ComponentModel.BackgroundWorker()
        Me.bgWorkerSendToPrinter = New System.ComponentModel.BackgroundWorker()
        CType(Me.UltraFlowLayoutManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraFlowLayoutManager1
        '
        Me.UltraFlowLayoutManager1.ContainerControl = Me.panPrinter
        Me.UltraFlowLayoutManager1.HorizontalAlignment = CType(2, Infragistics.Win.Layout.DefaultableFlowLayoutAlignment)
        Me.UltraFlowLayoutManager1.HorizontalGap = 15
        Me.UltraFlowLayoutManager1.VerticalAlignment = CType(2, Infragistics.Win.Layout.DefaultableFlowLayoutAlignment)
        '
        'panPrinter
        '
        Me.panPrinter.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panPrinter.AutoScroll = True
        Me.panPrinter.Location = New System.Drawing.Point(8, 21)
        Me.panPrinter.Name = "panPrinter"
        Me.panPrinter.Size = New System.Drawing.Size(982, 463)
        Me.panPrinter.TabIndex = 10
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tstripDBServer, Me.tstripDBName})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 713)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 19, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(1015, 24)
        Me.StatusStrip1.TabIndex = 3
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'tstripDBServer
        '
        Me.tstripDBServer.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tstripDBServer.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.tstripDBServer.Name = "tstripDBServer"
        Me.tstripDBServer.Size = New System.Drawing.Size(20, 19)
        Me.tstripDBServer.Text = "..."
        '
        'tstripDBName
        '
        Me.tstripDBName.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tstripDBName.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.tstripDBName.Name = "tstripDBName"
        Me.tstripDBName.Size = New System.Drawing.Size(20, 19)
        Me.tstripDBName.Text = "..."
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MenuStrip1.Size = New System.Drawing.Size(1015, 24)
        Me.MenuStrip1.TabIndex = 4
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DatabaseToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'DatabaseToolStripMenuItem
        '
        Me.DatabaseToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PCSDatabaseToolStripMenuItem, Me.GraderDatabaseToolStripMenuItem})
        Me.DatabaseToolStripMenuItem.Name = "DatabaseToolStripMenuItem"
        Me.DatabaseToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.DatabaseToolStripMenuItem.Text = "Databases"
        '
        'PCSDatabaseToolStripMenuItem
        '
        Me.PCSDatabaseToolStripMenuItem.Name = "PCSDatabaseToolStripMenuItem"
        Me.PCSDatabaseToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.PCSDatabaseToolStripMenuItem.Text = "PCS Database"
        '
        'GraderDatabaseToolStripMenuItem
        '
        Me.GraderDatabaseToolStripMenuItem.Name = "GraderDatabaseToolStripMenuItem"
        Me.GraderDatabaseToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.GraderDatabaseToolStripMenuItem.Text = "Grader Database"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'btnPrinterSetting
        '
        Me.btnPrinterSetting.Location = New System.Drawing.Point(14, 23)
        Me.btnPrinterSetting.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPrinterSetting.Name = "btnPrinterSetting"
        Me.btnPrinterSetting.Size = New System.Drawing.Size(149, 58)
        Me.btnPrinterSetting.TabIndex = 5
        Me.btnPrinterSetting.Text = "Printer Settings"
        Me.btnPrinterSetting.UseVisualStyleBackColor = False
        '
        'btnSendDataList
        '
        Me.btnSendDataList.BackColor = System.Drawing.Color.Green
        Me.btnSendDataList.Location = New System.Drawing.Point(485, 23)
        Me.btnSendDataList.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSendDataList.Name = "btnSendDataList"
        Me.btnSendDataList.Size = New System.Drawing.Size(149, 124)
        Me.btnSendDataList.TabIndex = 6
        Me.btnSendDataList.Text = "Send Data " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to All Printers"
        Me.btnSendDataList.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.btnExit)
        Me.GroupBox1.Controls.Add(Me.btnGeneralSetting)
        Me.GroupBox1.Controls.Add(Me.btnAssignOperatorRFID)
        Me.GroupBox1.Controls.Add(Me.btnPullDataFromGraderMachine)
        Me.GroupBox1.Controls.Add(Me.btnSendDefaultValues)
        Me.GroupBox1.Controls.Add(Me.btnSendDataList)
        Me.GroupBox1.Controls.Add(Me.btnPrinterSetting)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 69)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(998, 155)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.BackColor = System.Drawing.SystemColors.Control
        Me.btnExit.Location = New System.Drawing.Point(841, 23)
        Me.btnExit.Margin = New System.Windows.Forms.Padding(4)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(149, 58)
        Me.btnExit.TabIndex = 6
        Me.btnExit.Text = "Exit Application"
        Me.btnExit.UseVisualStyleBackColor = False
        '
        'btnGeneralSetting
        '
        Me.btnGeneralSetting.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGeneralSetting.Location = New System.Drawing.Point(171, 23)
        Me.btnGeneralSetting.Margin = New System.Windows.Forms.Padding(4)
        Me.btnGeneralSetting.Name = "btnGeneralSetting"
        Me.btnGeneralSetting.Size = New System.Drawing.Size(149, 58)
        Me.btnGeneralSetting.TabIndex = 6
        Me.btnGeneralSetting.Text = "General Settings"
        Me.btnGeneralSetting.UseVisualStyleBackColor = False
        '
        'btnAssignOperatorRFID
        '
        Me.btnAssignOperatorRFID.Location = New System.Drawing.Point(171, 89)
        Me.btnAssignOperatorRFID.Margin = New System.Windows.Forms.Padding(4)
        Me.btnAssignOperatorRFID.Name = "btnAssignOperatorRFID"
        Me.btnAssignOperatorRFID.Size = New System.Drawing.Size(149, 58)
        Me.btnAssignOperatorRFID.TabIndex = 6
        Me.btnAssignOperatorRFID.Text = "Assign" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Operator RFID"
        Me.btnAssignOperatorRFID.UseVisualStyleBackColor = False
        '
        'btnPullDataFromGraderMachine
        '
        Me.btnPullDataFromGraderMachine.Location = New System.Drawing.Point(14, 89)
        Me.btnPullDataFromGraderMachine.Margin = New System.Windows.Forms.Padding(4)
        Me.btnPullDataFromGraderMachine.Name = "btnPullDataFromGraderMachine"
        Me.btnPullDataFromGraderMachine.Size = New System.Drawing.Size(149, 58)
        Me.btnPullDataFromGraderMachine.TabIndex = 6
        Me.btnPullDataFromGraderMachine.Text = "Pull / Refresh " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Product List"
        Me.btnPullDataFromGraderMachine.UseVisualStyleBackColor = False
        '
        'btnSendDefaultValues
        '
        Me.btnSendDefaultValues.Location = New System.Drawing.Point(328, 23)
        Me.btnSendDefaultValues.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSendDefaultValues.Name = "btnSendDefaultValues"
        Me.btnSendDefaultValues.Size = New System.Drawing.Size(149, 124)
        Me.btnSendDefaultValues.TabIndex = 6
        Me.btnSendDefaultValues.Text = "Set Default Values " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to All Printers"
        Me.btnSendDefaultValues.UseVisualStyleBackColor = False
        '
        'lblTitle
        '
        Me.lblTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(17, 28)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(982, 37)
        Me.lblTitle.TabIndex = 9
        Me.lblTitle.Text = "Valtatia - PCS Grader Interface"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.lblMsg)
        Me.GroupBox2.Controls.Add(Me.panPrinter)
        Me.GroupBox2.Location = New System.Drawing.Point(9, 234)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(998, 490)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        '
        'lblMsg
        '
        Me.lblMsg.AutoSize = True
        Me.lblMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg.ForeColor = System.Drawing.Color.Red
        Me.lblMsg.Location = New System.Drawing.Point(10, -3)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(344, 24)
        Me.lblMsg.TabIndex = 0
        Me.lblMsg.Text = "There is no printer details, Please add it."
        '
        'bgWorkerPullData
        '
        Me.bgWorkerPullData.WorkerReportsProgress = True
        Me.bgWorkerPullData.WorkerSupportsCancellation = True
        '
        'bgWorkerSendToPrinter
        '
        Me.bgWorkerSendToPrinter.WorkerReportsProgress = True
        Me.bgWorkerSendToPrinter.WorkerSupportsCancellation = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1015, 737)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PCS Grader Interface"
        CType(Me.UltraFlowLayoutManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents UltraFlowLayoutManager1 As Infragistics.Win.Misc.UltraFlowLayoutManager
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPrinterSetting As System.Windows.Forms.Button
    Friend WithEvents btnSendDataList As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents panPrinter As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnPullDataFromGraderMachine As System.Windows.Forms.Button
    Friend WithEvents bgWorkerPullData As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgWorkerSendToPrinter As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnAssignOperatorRFID As System.Windows.Forms.Button
    Friend WithEvents tstripDBServer As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tstripDBName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents DatabaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents PCSDatabaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GraderDatabaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnGeneralSetting As System.Windows.Forms.Button
    Friend WithEvents btnSendDefaultValues As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button

End Class
