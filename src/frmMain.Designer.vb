<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
<Global.System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1726")>
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
    Me.GroupBox1 = New System.Windows.Forms.GroupBox()
    Me.chkRequest999s = New System.Windows.Forms.CheckBox()
    Me.comboDental = New System.Windows.Forms.ComboBox()
    Me.Label4 = New System.Windows.Forms.Label()
    Me.lblUnknownCount = New System.Windows.Forms.Label()
    Me.lblDentalCount = New System.Windows.Forms.Label()
    Me.chkRequest835s = New System.Windows.Forms.CheckBox()
    Me.lblMedicalCount = New System.Windows.Forms.Label()
    Me.chkRequestReports = New System.Windows.Forms.CheckBox()
    Me.chkSubmitClaims = New System.Windows.Forms.CheckBox()
    Me.comboMedical = New System.Windows.Forms.ComboBox()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.lstFileList = New System.Windows.Forms.ListBox()
    Me.objFileListMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.itmRefreshList = New System.Windows.Forms.ToolStripMenuItem()
    Me.itmViewInClaimParser = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
    Me.itmDelete = New System.Windows.Forms.ToolStripMenuItem()
    Me.GroupBox2 = New System.Windows.Forms.GroupBox()
    Me.GroupBox3 = New System.Windows.Forms.GroupBox()
    Me.objMenuStrip = New System.Windows.Forms.MenuStrip()
    Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
    Me.itmCHCSetup = New System.Windows.Forms.ToolStripMenuItem()
    Me.itmDXCSetup = New System.Windows.Forms.ToolStripMenuItem()
    Me.itmDXCPortalSetup = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnuFolders = New System.Windows.Forms.ToolStripMenuItem()
    Me.itmFolderSetup = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
    Me.itmLogFiles = New System.Windows.Forms.ToolStripMenuItem()
    Me.itmUploadFiles = New System.Windows.Forms.ToolStripMenuItem()
    Me.itmReportFiles = New System.Windows.Forms.ToolStripMenuItem()
    Me.itmRemittanceFiles = New System.Windows.Forms.ToolStripMenuItem()
    Me.itmArchiveFiles = New System.Windows.Forms.ToolStripMenuItem()
    Me.itmFolderSeparator2 = New System.Windows.Forms.ToolStripSeparator()
    Me.itmBrowse = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnuTools = New System.Windows.Forms.ToolStripMenuItem()
    Me.itmResponseParser = New System.Windows.Forms.ToolStripMenuItem()
    Me.itmClaimFileParser = New System.Windows.Forms.ToolStripMenuItem()
    Me.itmMergeERAReports = New System.Windows.Forms.ToolStripMenuItem()
    Me.itmFixOrderProvider = New System.Windows.Forms.ToolStripMenuItem()
    Me.itmRemittanceViewer = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
    Me.itmFIXEraFiles = New System.Windows.Forms.ToolStripMenuItem()
    Me.itmUnpackERAFile = New System.Windows.Forms.ToolStripMenuItem()
    Me.itmConvertNPIToEDI = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnuView = New System.Windows.Forms.ToolStripMenuItem()
    Me.itmTodaysLog = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
    Me.itmTransmissionFile = New System.Windows.Forms.ToolStripMenuItem()
    Me.itmTransmissionLog = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnuOptions = New System.Windows.Forms.ToolStripMenuItem()
    Me.itmOpenInClaimParser = New System.Windows.Forms.ToolStripMenuItem()
    Me.itmRemittanceFolderName = New System.Windows.Forms.ToolStripMenuItem()
    Me.itmRemittanceByDay = New System.Windows.Forms.ToolStripMenuItem()
    Me.itmRemittanceByWeek = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
    Me.itmMultiUserMode = New System.Windows.Forms.ToolStripMenuItem()
    Me.itmAutoRenameFiles = New System.Windows.Forms.ToolStripMenuItem()
    Me.itmAutoRefreshFileList = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
    Me.itmUseMedicalMessageType = New System.Windows.Forms.ToolStripMenuItem()
    Me.itmConvertNPI2EDICode = New System.Windows.Forms.ToolStripMenuItem()
    Me.itmExtractNOAReports = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
    Me.itmUseTestServer = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnuLinks = New System.Windows.Forms.ToolStripMenuItem()
    Me.itmVisionSuite = New System.Windows.Forms.ToolStripMenuItem()
    Me.itmTaxomonyCodeList = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
    Me.itmPayerList = New System.Windows.Forms.ToolStripMenuItem()
    Me.itmPayerForms = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
    Me.itmWebInterface = New System.Windows.Forms.ToolStripMenuItem()
    Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
    Me.itmAbout = New System.Windows.Forms.ToolStripMenuItem()
    Me.itmSupportPortal = New System.Windows.Forms.ToolStripMenuItem()
    Me.itmDebugMode = New System.Windows.Forms.ToolStripMenuItem()
    Me.Progress = New System.Windows.Forms.GroupBox()
    Me.lstProcess = New System.Windows.Forms.ListBox()
    Me.objProcessMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.itmCopyLog = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
    Me.itmClearLog = New System.Windows.Forms.ToolStripMenuItem()
    Me.cmdProcess = New System.Windows.Forms.Button()
    Me.objUploadFilesTimer = New System.Windows.Forms.Timer(Me.components)
    Me.cmdExit = New System.Windows.Forms.Button()
    Me.lblProcess = New System.Windows.Forms.Label()
    Me.GroupBox1.SuspendLayout()
    Me.objFileListMenu.SuspendLayout()
    Me.objMenuStrip.SuspendLayout()
    Me.Progress.SuspendLayout()
    Me.objProcessMenu.SuspendLayout()
    Me.SuspendLayout()
    '
    'GroupBox1
    '
    Me.GroupBox1.Controls.Add(Me.chkRequest999s)
    Me.GroupBox1.Controls.Add(Me.comboDental)
    Me.GroupBox1.Controls.Add(Me.Label4)
    Me.GroupBox1.Controls.Add(Me.lblUnknownCount)
    Me.GroupBox1.Controls.Add(Me.lblDentalCount)
    Me.GroupBox1.Controls.Add(Me.chkRequest835s)
    Me.GroupBox1.Controls.Add(Me.lblMedicalCount)
    Me.GroupBox1.Controls.Add(Me.chkRequestReports)
    Me.GroupBox1.Controls.Add(Me.chkSubmitClaims)
    Me.GroupBox1.Controls.Add(Me.comboMedical)
    Me.GroupBox1.Controls.Add(Me.Label3)
    Me.GroupBox1.Controls.Add(Me.Label2)
    Me.GroupBox1.Controls.Add(Me.Label1)
    Me.GroupBox1.Controls.Add(Me.lstFileList)
    Me.GroupBox1.Controls.Add(Me.GroupBox2)
    Me.GroupBox1.Controls.Add(Me.GroupBox3)
    Me.GroupBox1.Location = New System.Drawing.Point(12, 27)
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Size = New System.Drawing.Size(210, 497)
    Me.GroupBox1.TabIndex = 0
    Me.GroupBox1.TabStop = False
    Me.GroupBox1.Text = "Upload Files"
    '
    'chkRequest999s
    '
    Me.chkRequest999s.AutoSize = True
    Me.chkRequest999s.Checked = True
    Me.chkRequest999s.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkRequest999s.Location = New System.Drawing.Point(9, 468)
    Me.chkRequest999s.Name = "chkRequest999s"
    Me.chkRequest999s.Size = New System.Drawing.Size(184, 21)
    Me.chkRequest999s.TabIndex = 14
    Me.chkRequest999s.Text = "Request Response Files"
    Me.chkRequest999s.UseVisualStyleBackColor = True
    '
    'comboDental
    '
    Me.comboDental.Items.AddRange(New Object() {"Change Healthcare", "DentalXChange", "DentalXChange (Portal)"})
    Me.comboDental.Location = New System.Drawing.Point(15, 284)
    Me.comboDental.Name = "comboDental"
    Me.comboDental.Size = New System.Drawing.Size(180, 24)
    Me.comboDental.TabIndex = 9
    Me.comboDental.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.Location = New System.Drawing.Point(6, 102)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(138, 17)
    Me.Label4.TabIndex = 9
    Me.Label4.Text = "Files to be submitted"
    '
    'lblUnknownCount
    '
    Me.lblUnknownCount.BackColor = System.Drawing.Color.White
    Me.lblUnknownCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblUnknownCount.Cursor = System.Windows.Forms.Cursors.Hand
    Me.lblUnknownCount.Location = New System.Drawing.Point(165, 70)
    Me.lblUnknownCount.Name = "lblUnknownCount"
    Me.lblUnknownCount.Size = New System.Drawing.Size(39, 20)
    Me.lblUnknownCount.TabIndex = 8
    Me.lblUnknownCount.Text = "00"
    Me.lblUnknownCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'lblDentalCount
    '
    Me.lblDentalCount.BackColor = System.Drawing.Color.White
    Me.lblDentalCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblDentalCount.Cursor = System.Windows.Forms.Cursors.Hand
    Me.lblDentalCount.Location = New System.Drawing.Point(165, 44)
    Me.lblDentalCount.Name = "lblDentalCount"
    Me.lblDentalCount.Size = New System.Drawing.Size(39, 20)
    Me.lblDentalCount.TabIndex = 7
    Me.lblDentalCount.Text = "00"
    Me.lblDentalCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'chkRequest835s
    '
    Me.chkRequest835s.AutoSize = True
    Me.chkRequest835s.Checked = True
    Me.chkRequest835s.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkRequest835s.Location = New System.Drawing.Point(9, 445)
    Me.chkRequest835s.Name = "chkRequest835s"
    Me.chkRequest835s.Size = New System.Drawing.Size(169, 21)
    Me.chkRequest835s.TabIndex = 13
    Me.chkRequest835s.Text = "Request ERA Reports"
    Me.chkRequest835s.UseVisualStyleBackColor = True
    '
    'lblMedicalCount
    '
    Me.lblMedicalCount.BackColor = System.Drawing.Color.White
    Me.lblMedicalCount.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.lblMedicalCount.Cursor = System.Windows.Forms.Cursors.Hand
    Me.lblMedicalCount.Location = New System.Drawing.Point(165, 18)
    Me.lblMedicalCount.Name = "lblMedicalCount"
    Me.lblMedicalCount.Size = New System.Drawing.Size(39, 20)
    Me.lblMedicalCount.TabIndex = 6
    Me.lblMedicalCount.Text = "00"
    Me.lblMedicalCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'chkRequestReports
    '
    Me.chkRequestReports.AutoSize = True
    Me.chkRequestReports.Checked = True
    Me.chkRequestReports.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkRequestReports.Location = New System.Drawing.Point(9, 399)
    Me.chkRequestReports.Name = "chkRequestReports"
    Me.chkRequestReports.Size = New System.Drawing.Size(170, 21)
    Me.chkRequestReports.TabIndex = 11
    Me.chkRequestReports.Text = "Request EOB Reports"
    Me.chkRequestReports.UseVisualStyleBackColor = True
    '
    'chkSubmitClaims
    '
    Me.chkSubmitClaims.AutoSize = True
    Me.chkSubmitClaims.Checked = True
    Me.chkSubmitClaims.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chkSubmitClaims.Location = New System.Drawing.Point(9, 422)
    Me.chkSubmitClaims.Name = "chkSubmitClaims"
    Me.chkSubmitClaims.Size = New System.Drawing.Size(118, 21)
    Me.chkSubmitClaims.TabIndex = 12
    Me.chkSubmitClaims.Text = "Submit Claims"
    Me.chkSubmitClaims.UseVisualStyleBackColor = True
    '
    'comboMedical
    '
    Me.comboMedical.Items.AddRange(New Object() {"Change Healthcare", "DentalXChange (TriZetto)"})
    Me.comboMedical.Location = New System.Drawing.Point(15, 353)
    Me.comboMedical.Name = "comboMedical"
    Me.comboMedical.Size = New System.Drawing.Size(180, 24)
    Me.comboMedical.TabIndex = 9
    Me.comboMedical.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Location = New System.Drawing.Point(6, 74)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(99, 17)
    Me.Label3.TabIndex = 5
    Me.Label3.Text = "Unknown Files"
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(6, 48)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(120, 17)
    Me.Label2.TabIndex = 3
    Me.Label2.Text = "Dental Claim Files"
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(6, 22)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(127, 17)
    Me.Label1.TabIndex = 1
    Me.Label1.Text = "Medical Claim Files"
    '
    'lstFileList
    '
    Me.lstFileList.ContextMenuStrip = Me.objFileListMenu
    Me.lstFileList.FormattingEnabled = True
    Me.lstFileList.IntegralHeight = False
    Me.lstFileList.ItemHeight = 16
    Me.lstFileList.Location = New System.Drawing.Point(6, 118)
    Me.lstFileList.Name = "lstFileList"
    Me.lstFileList.Size = New System.Drawing.Size(198, 135)
    Me.lstFileList.TabIndex = 0
    '
    'objFileListMenu
    '
    Me.objFileListMenu.ImageScalingSize = New System.Drawing.Size(20, 20)
    Me.objFileListMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.itmRefreshList, Me.itmViewInClaimParser, Me.ToolStripSeparator6, Me.itmDelete})
    Me.objFileListMenu.Name = "objFileListMenuStrip"
    Me.objFileListMenu.Size = New System.Drawing.Size(219, 82)
    '
    'itmRefreshList
    '
    Me.itmRefreshList.Name = "itmRefreshList"
    Me.itmRefreshList.Size = New System.Drawing.Size(218, 24)
    Me.itmRefreshList.Text = "refresh list"
    '
    'itmViewInClaimParser
    '
    Me.itmViewInClaimParser.Name = "itmViewInClaimParser"
    Me.itmViewInClaimParser.Size = New System.Drawing.Size(218, 24)
    Me.itmViewInClaimParser.Text = "view in claim parser..."
    '
    'ToolStripSeparator6
    '
    Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
    Me.ToolStripSeparator6.Size = New System.Drawing.Size(215, 6)
    '
    'itmDelete
    '
    Me.itmDelete.Name = "itmDelete"
    Me.itmDelete.Size = New System.Drawing.Size(218, 24)
    Me.itmDelete.Text = "delete..."
    '
    'GroupBox2
    '
    Me.GroupBox2.Location = New System.Drawing.Point(6, 259)
    Me.GroupBox2.Name = "GroupBox2"
    Me.GroupBox2.Size = New System.Drawing.Size(200, 64)
    Me.GroupBox2.TabIndex = 13
    Me.GroupBox2.TabStop = False
    Me.GroupBox2.Text = "Submit To (Dental)"
    '
    'GroupBox3
    '
    Me.GroupBox3.Location = New System.Drawing.Point(6, 330)
    Me.GroupBox3.Name = "GroupBox3"
    Me.GroupBox3.Size = New System.Drawing.Size(200, 62)
    Me.GroupBox3.TabIndex = 13
    Me.GroupBox3.TabStop = False
    Me.GroupBox3.Text = "Submit To (Medical)"
    '
    'objMenuStrip
    '
    Me.objMenuStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
    Me.objMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuFolders, Me.mnuTools, Me.mnuView, Me.mnuOptions, Me.mnuLinks, Me.mnuHelp})
    Me.objMenuStrip.Location = New System.Drawing.Point(0, 0)
    Me.objMenuStrip.Name = "objMenuStrip"
    Me.objMenuStrip.Size = New System.Drawing.Size(728, 28)
    Me.objMenuStrip.TabIndex = 1
    Me.objMenuStrip.Text = "MenuStrip1"
    '
    'mnuFile
    '
    Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.itmCHCSetup, Me.itmDXCSetup, Me.itmDXCPortalSetup})
    Me.mnuFile.Name = "mnuFile"
    Me.mnuFile.Size = New System.Drawing.Size(46, 24)
    Me.mnuFile.Text = "File"
    '
    'itmCHCSetup
    '
    Me.itmCHCSetup.Name = "itmCHCSetup"
    Me.itmCHCSetup.Size = New System.Drawing.Size(237, 26)
    Me.itmCHCSetup.Text = "Setup for Change Healthcare..."
    '
    'itmDXCSetup
    '
    Me.itmDXCSetup.Name = "itmDXCSetup"
    Me.itmDXCSetup.Size = New System.Drawing.Size(237, 26)
    Me.itmDXCSetup.Text = "Setup for DentalXChange..."
    '
    'itmDXCPortalSetup
    '
    Me.itmDXCPortalSetup.Name = "itmDXCPortalSetup"
    Me.itmDXCPortalSetup.Size = New System.Drawing.Size(237, 26)
    Me.itmDXCPortalSetup.Text = "Setup for DentalXChange Portal..."
    '
    'mnuFolders
    '
    Me.mnuFolders.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.itmFolderSetup, Me.ToolStripSeparator2, Me.itmLogFiles, Me.itmUploadFiles, Me.itmReportFiles, Me.itmRemittanceFiles, Me.itmArchiveFiles, Me.itmFolderSeparator2, Me.itmBrowse})
    Me.mnuFolders.Name = "mnuFolders"
    Me.mnuFolders.Size = New System.Drawing.Size(71, 24)
    Me.mnuFolders.Text = "Folders"
    '
    'itmFolderSetup
    '
    Me.itmFolderSetup.Name = "itmFolderSetup"
    Me.itmFolderSetup.Size = New System.Drawing.Size(207, 26)
    Me.itmFolderSetup.Text = "Folder setup..."
    '
    'ToolStripSeparator2
    '
    Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
    Me.ToolStripSeparator2.Size = New System.Drawing.Size(204, 6)
    '
    'itmLogFiles
    '
    Me.itmLogFiles.Name = "itmLogFiles"
    Me.itmLogFiles.Size = New System.Drawing.Size(207, 26)
    Me.itmLogFiles.Text = "Log files..."
    '
    'itmUploadFiles
    '
    Me.itmUploadFiles.Name = "itmUploadFiles"
    Me.itmUploadFiles.Size = New System.Drawing.Size(207, 26)
    Me.itmUploadFiles.Text = "Upload files..."
    '
    'itmReportFiles
    '
    Me.itmReportFiles.Name = "itmReportFiles"
    Me.itmReportFiles.Size = New System.Drawing.Size(207, 26)
    Me.itmReportFiles.Text = "Report files..."
    '
    'itmRemittanceFiles
    '
    Me.itmRemittanceFiles.Name = "itmRemittanceFiles"
    Me.itmRemittanceFiles.Size = New System.Drawing.Size(207, 26)
    Me.itmRemittanceFiles.Text = "Remittance files..."
    '
    'itmArchiveFiles
    '
    Me.itmArchiveFiles.Name = "itmArchiveFiles"
    Me.itmArchiveFiles.Size = New System.Drawing.Size(207, 26)
    Me.itmArchiveFiles.Text = "Archive files..."
    '
    'itmFolderSeparator2
    '
    Me.itmFolderSeparator2.Name = "itmFolderSeparator2"
    Me.itmFolderSeparator2.Size = New System.Drawing.Size(204, 6)
    '
    'itmBrowse
    '
    Me.itmBrowse.Name = "itmBrowse"
    Me.itmBrowse.Size = New System.Drawing.Size(207, 26)
    Me.itmBrowse.Text = "Browse..."
    '
    'mnuTools
    '
    Me.mnuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.itmResponseParser, Me.itmClaimFileParser, Me.itmMergeERAReports, Me.itmFixOrderProvider, Me.itmRemittanceViewer, Me.ToolStripSeparator8, Me.itmFIXEraFiles, Me.itmUnpackERAFile, Me.itmConvertNPIToEDI})
    Me.mnuTools.Name = "mnuTools"
    Me.mnuTools.Size = New System.Drawing.Size(58, 24)
    Me.mnuTools.Text = "Tools"
    '
    'itmResponseParser
    '
    Me.itmResponseParser.Name = "itmResponseParser"
    Me.itmResponseParser.Size = New System.Drawing.Size(241, 26)
    Me.itmResponseParser.Text = "Response file parser..."
    '
    'itmClaimFileParser
    '
    Me.itmClaimFileParser.Name = "itmClaimFileParser"
    Me.itmClaimFileParser.Size = New System.Drawing.Size(241, 26)
    Me.itmClaimFileParser.Text = "Claim file parser..."
    '
    'itmMergeERAReports
    '
    Me.itmMergeERAReports.Name = "itmMergeERAReports"
    Me.itmMergeERAReports.Size = New System.Drawing.Size(241, 26)
    Me.itmMergeERAReports.Text = "Merge ERA Reports..."
    '
    'itmFixOrderProvider
    '
    Me.itmFixOrderProvider.Name = "itmFixOrderProvider"
    Me.itmFixOrderProvider.Size = New System.Drawing.Size(241, 26)
    Me.itmFixOrderProvider.Text = "Fix Ordering Provider..."
    '
    'itmRemittanceViewer
    '
    Me.itmRemittanceViewer.Name = "itmRemittanceViewer"
    Me.itmRemittanceViewer.Size = New System.Drawing.Size(241, 26)
    Me.itmRemittanceViewer.Text = "Remittance viewer..."
    '
    'ToolStripSeparator8
    '
    Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
    Me.ToolStripSeparator8.Size = New System.Drawing.Size(238, 6)
    '
    'itmFIXEraFiles
    '
    Me.itmFIXEraFiles.Name = "itmFIXEraFiles"
    Me.itmFIXEraFiles.Size = New System.Drawing.Size(241, 26)
    Me.itmFIXEraFiles.Text = "Fix CRLF in ERA Files..."
    '
    'itmUnpackERAFile
    '
    Me.itmUnpackERAFile.Name = "itmUnpackERAFile"
    Me.itmUnpackERAFile.Size = New System.Drawing.Size(241, 26)
    Me.itmUnpackERAFile.Text = "Unpack ERA File..."
    '
    'itmConvertNPIToEDI
    '
    Me.itmConvertNPIToEDI.Name = "itmConvertNPIToEDI"
    Me.itmConvertNPIToEDI.Size = New System.Drawing.Size(241, 26)
    Me.itmConvertNPIToEDI.Text = "Convert NPI to EDI..."
    '
    'mnuView
    '
    Me.mnuView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.itmTodaysLog, Me.ToolStripSeparator3, Me.itmTransmissionFile, Me.itmTransmissionLog})
    Me.mnuView.Name = "mnuView"
    Me.mnuView.Size = New System.Drawing.Size(55, 24)
    Me.mnuView.Text = "View"
    '
    'itmTodaysLog
    '
    Me.itmTodaysLog.Name = "itmTodaysLog"
    Me.itmTodaysLog.Size = New System.Drawing.Size(211, 26)
    Me.itmTodaysLog.Text = "Todays log..."
    '
    'ToolStripSeparator3
    '
    Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
    Me.ToolStripSeparator3.Size = New System.Drawing.Size(208, 6)
    '
    'itmTransmissionFile
    '
    Me.itmTransmissionFile.Name = "itmTransmissionFile"
    Me.itmTransmissionFile.Size = New System.Drawing.Size(211, 26)
    Me.itmTransmissionFile.Text = "Transmission file..."
    '
    'itmTransmissionLog
    '
    Me.itmTransmissionLog.Name = "itmTransmissionLog"
    Me.itmTransmissionLog.Size = New System.Drawing.Size(211, 26)
    Me.itmTransmissionLog.Text = "Transmission log..."
    '
    'mnuOptions
    '
    Me.mnuOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.itmOpenInClaimParser, Me.itmRemittanceFolderName, Me.ToolStripSeparator7, Me.itmMultiUserMode, Me.itmAutoRenameFiles, Me.itmAutoRefreshFileList, Me.ToolStripSeparator9, Me.itmUseMedicalMessageType, Me.itmConvertNPI2EDICode, Me.itmExtractNOAReports, Me.ToolStripSeparator10, Me.itmUseTestServer})
    Me.mnuOptions.Name = "mnuOptions"
    Me.mnuOptions.Size = New System.Drawing.Size(75, 24)
    Me.mnuOptions.Text = "Options"
    '
    'itmOpenInClaimParser
    '
    Me.itmOpenInClaimParser.Name = "itmOpenInClaimParser"
    Me.itmOpenInClaimParser.Size = New System.Drawing.Size(300, 26)
    Me.itmOpenInClaimParser.Text = "Open files in claim parser"
    '
    'itmRemittanceFolderName
    '
    Me.itmRemittanceFolderName.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.itmRemittanceByDay, Me.itmRemittanceByWeek})
    Me.itmRemittanceFolderName.Name = "itmRemittanceFolderName"
    Me.itmRemittanceFolderName.Size = New System.Drawing.Size(300, 26)
    Me.itmRemittanceFolderName.Text = "Remittance folder name"
    '
    'itmRemittanceByDay
    '
    Me.itmRemittanceByDay.Name = "itmRemittanceByDay"
    Me.itmRemittanceByDay.Size = New System.Drawing.Size(137, 26)
    Me.itmRemittanceByDay.Text = "daily"
    '
    'itmRemittanceByWeek
    '
    Me.itmRemittanceByWeek.Name = "itmRemittanceByWeek"
    Me.itmRemittanceByWeek.Size = New System.Drawing.Size(137, 26)
    Me.itmRemittanceByWeek.Text = "weekly"
    '
    'ToolStripSeparator7
    '
    Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
    Me.ToolStripSeparator7.Size = New System.Drawing.Size(297, 6)
    '
    'itmMultiUserMode
    '
    Me.itmMultiUserMode.Name = "itmMultiUserMode"
    Me.itmMultiUserMode.Size = New System.Drawing.Size(300, 26)
    Me.itmMultiUserMode.Text = "Multi-user mode"
    '
    'itmAutoRenameFiles
    '
    Me.itmAutoRenameFiles.Name = "itmAutoRenameFiles"
    Me.itmAutoRenameFiles.Size = New System.Drawing.Size(300, 26)
    Me.itmAutoRenameFiles.Text = "Auto rename files"
    '
    'itmAutoRefreshFileList
    '
    Me.itmAutoRefreshFileList.Name = "itmAutoRefreshFileList"
    Me.itmAutoRefreshFileList.Size = New System.Drawing.Size(300, 26)
    Me.itmAutoRefreshFileList.Text = "Auto refresh upload file list"
    '
    'ToolStripSeparator9
    '
    Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
    Me.ToolStripSeparator9.Size = New System.Drawing.Size(297, 6)
    '
    'itmUseMedicalMessageType
    '
    Me.itmUseMedicalMessageType.Name = "itmUseMedicalMessageType"
    Me.itmUseMedicalMessageType.Size = New System.Drawing.Size(300, 26)
    Me.itmUseMedicalMessageType.Text = "Use medical message type only"
    '
    'itmConvertNPI2EDICode
    '
    Me.itmConvertNPI2EDICode.Name = "itmConvertNPI2EDICode"
    Me.itmConvertNPI2EDICode.Size = New System.Drawing.Size(300, 26)
    Me.itmConvertNPI2EDICode.Text = "Convert NPI2EDI Code"
    '
    'itmExtractNOAReports
    '
    Me.itmExtractNOAReports.Name = "itmExtractNOAReports"
    Me.itmExtractNOAReports.Size = New System.Drawing.Size(300, 26)
    Me.itmExtractNOAReports.Text = "Extract NOA Reports"
    '
    'ToolStripSeparator10
    '
    Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
    Me.ToolStripSeparator10.Size = New System.Drawing.Size(297, 6)
    '
    'itmUseTestServer
    '
    Me.itmUseTestServer.Name = "itmUseTestServer"
    Me.itmUseTestServer.Size = New System.Drawing.Size(300, 26)
    Me.itmUseTestServer.Text = "Connect to test server"
    '
    'mnuLinks
    '
    Me.mnuLinks.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.itmVisionSuite, Me.itmTaxomonyCodeList, Me.ToolStripSeparator4, Me.itmPayerList, Me.itmPayerForms, Me.ToolStripSeparator1, Me.itmWebInterface})
    Me.mnuLinks.Name = "mnuLinks"
    Me.mnuLinks.Size = New System.Drawing.Size(55, 24)
    Me.mnuLinks.Text = "Links"
    '
    'itmVisionSuite
    '
    Me.itmVisionSuite.Name = "itmVisionSuite"
    Me.itmVisionSuite.Size = New System.Drawing.Size(323, 26)
    Me.itmVisionSuite.Text = "Change Healthcare Vision Suite..."
    '
    'itmTaxomonyCodeList
    '
    Me.itmTaxomonyCodeList.Name = "itmTaxomonyCodeList"
    Me.itmTaxomonyCodeList.Size = New System.Drawing.Size(323, 26)
    Me.itmTaxomonyCodeList.Text = "Taxomony Code List..."
    '
    'ToolStripSeparator4
    '
    Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
    Me.ToolStripSeparator4.Size = New System.Drawing.Size(320, 6)
    '
    'itmPayerList
    '
    Me.itmPayerList.Name = "itmPayerList"
    Me.itmPayerList.Size = New System.Drawing.Size(323, 26)
    Me.itmPayerList.Text = "Change Healthcare Payer List..."
    '
    'itmPayerForms
    '
    Me.itmPayerForms.Name = "itmPayerForms"
    Me.itmPayerForms.Size = New System.Drawing.Size(323, 26)
    Me.itmPayerForms.Text = "Change Healthcare Payer Forms..."
    '
    'ToolStripSeparator1
    '
    Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
    Me.ToolStripSeparator1.Size = New System.Drawing.Size(320, 6)
    '
    'itmWebInterface
    '
    Me.itmWebInterface.Name = "itmWebInterface"
    Me.itmWebInterface.Size = New System.Drawing.Size(323, 26)
    Me.itmWebInterface.Text = "Change Healthcare Web Interface..."
    '
    'mnuHelp
    '
    Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.itmAbout, Me.itmSupportPortal, Me.itmDebugMode})
    Me.mnuHelp.Name = "mnuHelp"
    Me.mnuHelp.Size = New System.Drawing.Size(55, 24)
    Me.mnuHelp.Text = "Help"
    '
    'itmAbout
    '
    Me.itmAbout.Name = "itmAbout"
    Me.itmAbout.Size = New System.Drawing.Size(242, 26)
    Me.itmAbout.Text = "About..."
    '
    'itmSupportPortal
    '
    Me.itmSupportPortal.Name = "itmSupportPortal"
    Me.itmSupportPortal.Size = New System.Drawing.Size(242, 26)
    Me.itmSupportPortal.Text = "axiUm Support Portal..."
    '
    'itmDebugMode
    '
    Me.itmDebugMode.Name = "itmDebugMode"
    Me.itmDebugMode.Size = New System.Drawing.Size(242, 26)
    Me.itmDebugMode.Text = "Debug mode"
    '
    'Progress
    '
    Me.Progress.Controls.Add(Me.lstProcess)
    Me.Progress.Location = New System.Drawing.Point(228, 27)
    Me.Progress.Name = "Progress"
    Me.Progress.Size = New System.Drawing.Size(494, 497)
    Me.Progress.TabIndex = 2
    Me.Progress.TabStop = False
    Me.Progress.Text = "Progress"
    '
    'lstProcess
    '
    Me.lstProcess.ContextMenuStrip = Me.objProcessMenu
    Me.lstProcess.FormattingEnabled = True
    Me.lstProcess.HorizontalScrollbar = True
    Me.lstProcess.IntegralHeight = False
    Me.lstProcess.ItemHeight = 16
    Me.lstProcess.Location = New System.Drawing.Point(0, 18)
    Me.lstProcess.Name = "lstProcess"
    Me.lstProcess.ScrollAlwaysVisible = True
    Me.lstProcess.Size = New System.Drawing.Size(482, 445)
    Me.lstProcess.TabIndex = 1
    '
    'objProcessMenu
    '
    Me.objProcessMenu.ImageScalingSize = New System.Drawing.Size(20, 20)
    Me.objProcessMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.itmCopyLog, Me.ToolStripSeparator5, Me.itmClearLog})
    Me.objProcessMenu.Name = "objProcessMenuStrip"
    Me.objProcessMenu.Size = New System.Drawing.Size(183, 58)
    '
    'itmCopyLog
    '
    Me.itmCopyLog.Name = "itmCopyLog"
    Me.itmCopyLog.Size = New System.Drawing.Size(182, 24)
    Me.itmCopyLog.Text = "copy log"
    '
    'ToolStripSeparator5
    '
    Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
    Me.ToolStripSeparator5.Size = New System.Drawing.Size(179, 6)
    '
    'itmClearLog
    '
    Me.itmClearLog.Name = "itmClearLog"
    Me.itmClearLog.Size = New System.Drawing.Size(182, 24)
    Me.itmClearLog.Text = "clear log screen"
    '
    'cmdProcess
    '
    Me.cmdProcess.Location = New System.Drawing.Point(566, 543)
    Me.cmdProcess.Name = "cmdProcess"
    Me.cmdProcess.Size = New System.Drawing.Size(75, 27)
    Me.cmdProcess.TabIndex = 14
    Me.cmdProcess.Text = "Process"
    Me.cmdProcess.UseVisualStyleBackColor = True
    '
    'objUploadFilesTimer
    '
    Me.objUploadFilesTimer.Interval = 1000
    '
    'cmdExit
    '
    Me.cmdExit.Location = New System.Drawing.Point(647, 543)
    Me.cmdExit.Name = "cmdExit"
    Me.cmdExit.Size = New System.Drawing.Size(75, 27)
    Me.cmdExit.TabIndex = 15
    Me.cmdExit.Text = "Exit"
    Me.cmdExit.UseVisualStyleBackColor = True
    '
    'lblProcess
    '
    Me.lblProcess.AutoSize = True
    Me.lblProcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblProcess.ForeColor = System.Drawing.Color.Red
    Me.lblProcess.Location = New System.Drawing.Point(17, 548)
    Me.lblProcess.Name = "lblProcess"
    Me.lblProcess.Size = New System.Drawing.Size(146, 20)
    Me.lblProcess.TabIndex = 8
    Me.lblProcess.Text = "Submission lock"
    '
    'frmMain
    '
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
    Me.ClientSize = New System.Drawing.Size(728, 583)
    Me.ControlBox = False
    Me.Controls.Add(Me.lblProcess)
    Me.Controls.Add(Me.cmdExit)
    Me.Controls.Add(Me.cmdProcess)
    Me.Controls.Add(Me.Progress)
    Me.Controls.Add(Me.GroupBox1)
    Me.Controls.Add(Me.objMenuStrip)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.KeyPreview = True
    Me.MainMenuStrip = Me.objMenuStrip
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmMain"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Form1"
    Me.GroupBox1.ResumeLayout(False)
    Me.GroupBox1.PerformLayout()
    Me.objFileListMenu.ResumeLayout(False)
    Me.objMenuStrip.ResumeLayout(False)
    Me.objMenuStrip.PerformLayout()
    Me.Progress.ResumeLayout(False)
    Me.objProcessMenu.ResumeLayout(False)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents lstFileList As System.Windows.Forms.ListBox
    Friend WithEvents objMenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents itmCHCSetup As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents itmDXCSetup As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents itmDXCPortalSetup As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents Progress As System.Windows.Forms.GroupBox
    Friend WithEvents lstProcess As System.Windows.Forms.ListBox
    Friend WithEvents cmdProcess As System.Windows.Forms.Button
  Friend WithEvents chkSubmitClaims As System.Windows.Forms.CheckBox
  Friend WithEvents chkRequestReports As System.Windows.Forms.CheckBox
  Friend WithEvents chkRequest835s As System.Windows.Forms.CheckBox
  Friend WithEvents mnuFolders As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuLinks As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents itmLogFiles As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents itmUploadFiles As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents itmReportFiles As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents itmRemittanceFiles As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents itmVisionSuite As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents itmAbout As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents itmFolderSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents itmFolderSeparator2 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents itmBrowse As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents lblUnknownCount As System.Windows.Forms.Label
  Friend WithEvents lblDentalCount As System.Windows.Forms.Label
  Friend WithEvents objUploadFilesTimer As System.Windows.Forms.Timer
  Friend WithEvents objProcessMenu As System.Windows.Forms.ContextMenuStrip
  Friend WithEvents itmClearLog As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents itmCopyLog As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents itmWebInterface As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents itmPayerList As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents itmSupportPortal As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuTools As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents itmClaimFileParser As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents itmResponseParser As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents itmTaxomonyCodeList As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents itmArchiveFiles As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents objFileListMenu As System.Windows.Forms.ContextMenuStrip
  Friend WithEvents itmViewInClaimParser As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents itmDelete As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuOptions As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents itmOpenInClaimParser As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents itmPayerForms As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents itmUseMedicalMessageType As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents mnuView As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents itmTransmissionFile As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents itmTransmissionLog As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents itmTodaysLog As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents itmDebugMode As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents itmFIXEraFiles As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents itmUnpackERAFile As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents itmMergeERAReports As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents itmFixOrderProvider As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents itmRemittanceViewer As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents itmAutoRenameFiles As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents itmMultiUserMode As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents lblProcess As System.Windows.Forms.Label
  Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents itmRefreshList As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents itmAutoRefreshFileList As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents itmRemittanceFolderName As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents itmRemittanceByDay As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents itmRemittanceByWeek As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents itmExtractNOAReports As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents itmConvertNPI2EDICode As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents itmConvertNPIToEDI As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents radioDental As System.Windows.Forms.RadioButton
  Friend WithEvents radioMedical As System.Windows.Forms.RadioButton
  Friend WithEvents comboDental As System.Windows.Forms.ComboBox
  Friend WithEvents comboMedical As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
  Friend WithEvents lblMedicalCount As System.Windows.Forms.Label
  Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents itmUseTestServer As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents chkRequest999s As System.Windows.Forms.CheckBox

End Class
