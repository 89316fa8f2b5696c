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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblLine = New System.Windows.Forms.Label()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.picPrinterStatus = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.picCoreStatus = New System.Windows.Forms.PictureBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.picApplicatorStatus = New System.Windows.Forms.PictureBox()
        Me.picDigital_IOStatus = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblTagBundleCnt = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblTagOnXBundles = New System.Windows.Forms.Label()
        Me.picTagStatus = New System.Windows.Forms.PictureBox()
        Me.picTagOnTamp = New System.Windows.Forms.PictureBox()
        Me.lblCurrentState = New System.Windows.Forms.Label()
        Me.lblProductSKU = New System.Windows.Forms.Label()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me.lblBundlesSeenCnt = New System.Windows.Forms.Label()
        Me.lblRFIDTagsApplied = New System.Windows.Forms.Label()
        Me.lblTagData = New System.Windows.Forms.Label()
        Me.cmsMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnMenu = New System.Windows.Forms.Button()
        Me.picNAPEX = New System.Windows.Forms.PictureBox()
        Me.picMivivio = New System.Windows.Forms.PictureBox()
        Me.btnPause = New System.Windows.Forms.Button()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.pnlMessage = New System.Windows.Forms.Panel()
        Me.lblMessage = New System.Windows.Forms.Label()
        Me.tmrResetting = New System.Windows.Forms.Timer(Me.components)
        Me.TableLayoutPanel5.SuspendLayout()
        CType(Me.picPrinterStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picCoreStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picApplicatorStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDigital_IOStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.picTagStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTagOnTamp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsMenu.SuspendLayout()
        CType(Me.picNAPEX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMivivio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMessage.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.LightGray
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(255, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(484, 64)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Fastener Station:"
        '
        'lblLine
        '
        Me.lblLine.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLine.AutoSize = True
        Me.lblLine.BackColor = System.Drawing.Color.LightGray
        Me.lblLine.Font = New System.Drawing.Font("Microsoft Sans Serif", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLine.Location = New System.Drawing.Point(291, 137)
        Me.lblLine.Name = "lblLine"
        Me.lblLine.Size = New System.Drawing.Size(254, 64)
        Me.lblLine.TabIndex = 13
        Me.lblLine.Tag = "Line:  [{0}]"
        Me.lblLine.Text = "Line:  [ ]"
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel5.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel5.ColumnCount = 4
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.picPrinterStatus, 3, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.Label2, 3, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.Label7, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.picCoreStatus, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.Label28, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.Label18, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.Label19, 2, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.picApplicatorStatus, 1, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.picDigital_IOStatus, 2, 2)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(4, 357)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 3
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(589, 263)
        Me.TableLayoutPanel5.TabIndex = 51
        '
        'picPrinterStatus
        '
        Me.picPrinterStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picPrinterStatus.Image = My.Resources.Resources.No_Border_bullet_ball_glass_red_Large
        Me.picPrinterStatus.Location = New System.Drawing.Point(445, 166)
        Me.picPrinterStatus.Name = "picPrinterStatus"
        Me.picPrinterStatus.Size = New System.Drawing.Size(140, 93)
        Me.picPrinterStatus.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picPrinterStatus.TabIndex = 22
        Me.picPrinterStatus.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(445, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(140, 100)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Printer"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.TableLayoutPanel5.SetColumnSpan(Me.Label7, 4)
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(4, 1)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(581, 60)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "Communication Module - Status"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picCoreStatus
        '
        Me.picCoreStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picCoreStatus.Image = My.Resources.Resources.No_Border_bullet_ball_glass_Dark_green_Large
        Me.picCoreStatus.Location = New System.Drawing.Point(4, 166)
        Me.picCoreStatus.Name = "picCoreStatus"
        Me.picCoreStatus.Size = New System.Drawing.Size(140, 93)
        Me.picCoreStatus.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picCoreStatus.TabIndex = 0
        Me.picCoreStatus.TabStop = False
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(4, 62)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(140, 100)
        Me.Label28.TabIndex = 13
        Me.Label28.Text = "Muffin Board"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(151, 62)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(140, 100)
        Me.Label18.TabIndex = 17
        Me.Label18.Text = "Applicator"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(298, 62)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(140, 100)
        Me.Label19.TabIndex = 18
        Me.Label19.Text = "Digital I/O"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picApplicatorStatus
        '
        Me.picApplicatorStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picApplicatorStatus.Image = My.Resources.Resources.YellowBall1
        Me.picApplicatorStatus.InitialImage = Nothing
        Me.picApplicatorStatus.Location = New System.Drawing.Point(151, 166)
        Me.picApplicatorStatus.Name = "picApplicatorStatus"
        Me.picApplicatorStatus.Size = New System.Drawing.Size(140, 93)
        Me.picApplicatorStatus.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picApplicatorStatus.TabIndex = 19
        Me.picApplicatorStatus.TabStop = False
        '
        'picDigital_IOStatus
        '
        Me.picDigital_IOStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picDigital_IOStatus.Image = My.Resources.Resources.No_Border_bullet_ball_glass_red_Large
        Me.picDigital_IOStatus.Location = New System.Drawing.Point(298, 166)
        Me.picDigital_IOStatus.Name = "picDigital_IOStatus"
        Me.picDigital_IOStatus.Size = New System.Drawing.Size(140, 93)
        Me.picDigital_IOStatus.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picDigital_IOStatus.TabIndex = 20
        Me.picDigital_IOStatus.TabStop = False
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel3.Controls.Add(Me.lblTagBundleCnt, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Label13, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label6, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label5, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.lblTagOnXBundles, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.picTagStatus, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.picTagOnTamp, 2, 2)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(595, 358)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 3
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(403, 258)
        Me.TableLayoutPanel3.TabIndex = 52
        '
        'lblTagBundleCnt
        '
        Me.lblTagBundleCnt.AutoSize = True
        Me.lblTagBundleCnt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTagBundleCnt.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTagBundleCnt.Location = New System.Drawing.Point(4, 163)
        Me.lblTagBundleCnt.Name = "lblTagBundleCnt"
        Me.lblTagBundleCnt.Size = New System.Drawing.Size(126, 94)
        Me.lblTagBundleCnt.TabIndex = 17
        Me.lblTagBundleCnt.Text = "#"
        Me.lblTagBundleCnt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.Label13, 3)
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(4, 1)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(395, 60)
        Me.Label13.TabIndex = 16
        Me.Label13.Text = "Tag Application - Status"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(270, 62)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(129, 100)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "On Tamp"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(137, 62)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(126, 100)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "In Printer"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTagOnXBundles
        '
        Me.lblTagOnXBundles.AutoSize = True
        Me.lblTagOnXBundles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTagOnXBundles.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTagOnXBundles.Location = New System.Drawing.Point(4, 62)
        Me.lblTagOnXBundles.Name = "lblTagOnXBundles"
        Me.lblTagOnXBundles.Size = New System.Drawing.Size(126, 100)
        Me.lblTagOnXBundles.TabIndex = 13
        Me.lblTagOnXBundles.Tag = "Tag on:  ({0}) Bundles:"
        Me.lblTagOnXBundles.Text = "Tag on: (0) Tags:"
        Me.lblTagOnXBundles.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picTagStatus
        '
        Me.picTagStatus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picTagStatus.Image = My.Resources.Resources.No_Border_bullet_ball_glass_green_Large
        Me.picTagStatus.Location = New System.Drawing.Point(137, 166)
        Me.picTagStatus.Name = "picTagStatus"
        Me.picTagStatus.Size = New System.Drawing.Size(126, 88)
        Me.picTagStatus.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picTagStatus.TabIndex = 4
        Me.picTagStatus.TabStop = False
        '
        'picTagOnTamp
        '
        Me.picTagOnTamp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picTagOnTamp.Image = My.Resources.Resources.No_Border_bullet_ball_glass_red_Large
        Me.picTagOnTamp.Location = New System.Drawing.Point(270, 166)
        Me.picTagOnTamp.Name = "picTagOnTamp"
        Me.picTagOnTamp.Size = New System.Drawing.Size(129, 88)
        Me.picTagOnTamp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picTagOnTamp.TabIndex = 5
        Me.picTagOnTamp.TabStop = False
        '
        'lblCurrentState
        '
        Me.lblCurrentState.BackColor = System.Drawing.Color.LightPink
        Me.lblCurrentState.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCurrentState.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentState.Location = New System.Drawing.Point(4, 137)
        Me.lblCurrentState.Name = "lblCurrentState"
        Me.lblCurrentState.Size = New System.Drawing.Size(245, 59)
        Me.lblCurrentState.TabIndex = 53
        Me.lblCurrentState.Text = "Machine State"
        Me.lblCurrentState.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProductSKU
        '
        Me.lblProductSKU.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblProductSKU.BackColor = System.Drawing.Color.LightGray
        Me.lblProductSKU.Font = New System.Drawing.Font("Microsoft Sans Serif", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProductSKU.Location = New System.Drawing.Point(255, 72)
        Me.lblProductSKU.Name = "lblProductSKU"
        Me.lblProductSKU.Size = New System.Drawing.Size(488, 64)
        Me.lblProductSKU.TabIndex = 54
        Me.lblProductSKU.Tag = "SKU:  [{0}]"
        Me.lblProductSKU.Text = "SKU:  [ ]"
        Me.lblProductSKU.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDescription
        '
        Me.lblDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDescription.BackColor = System.Drawing.Color.LightGray
        Me.lblDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.Location = New System.Drawing.Point(15, 205)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(983, 64)
        Me.lblDescription.TabIndex = 55
        Me.lblDescription.Text = "Description"
        Me.lblDescription.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBundlesSeenCnt
        '
        Me.lblBundlesSeenCnt.AutoSize = True
        Me.lblBundlesSeenCnt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBundlesSeenCnt.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBundlesSeenCnt.Location = New System.Drawing.Point(34, 312)
        Me.lblBundlesSeenCnt.Name = "lblBundlesSeenCnt"
        Me.lblBundlesSeenCnt.Size = New System.Drawing.Size(299, 33)
        Me.lblBundlesSeenCnt.TabIndex = 57
        Me.lblBundlesSeenCnt.Tag = "Bundles Seen: {0}"
        Me.lblBundlesSeenCnt.Text = "Bundles Seen: 000000"
        '
        'lblRFIDTagsApplied
        '
        Me.lblRFIDTagsApplied.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRFIDTagsApplied.AutoSize = True
        Me.lblRFIDTagsApplied.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblRFIDTagsApplied.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRFIDTagsApplied.Location = New System.Drawing.Point(574, 312)
        Me.lblRFIDTagsApplied.Name = "lblRFIDTagsApplied"
        Me.lblRFIDTagsApplied.Size = New System.Drawing.Size(370, 33)
        Me.lblRFIDTagsApplied.TabIndex = 58
        Me.lblRFIDTagsApplied.Tag = "RFID Tags Applied: {0}"
        Me.lblRFIDTagsApplied.Text = "RIFD Tags Applied: 000000"
        '
        'lblTagData
        '
        Me.lblTagData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTagData.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTagData.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTagData.Location = New System.Drawing.Point(34, 269)
        Me.lblTagData.Name = "lblTagData"
        Me.lblTagData.Size = New System.Drawing.Size(942, 40)
        Me.lblTagData.TabIndex = 59
        Me.lblTagData.Tag = "Tag Data: {0}"
        Me.lblTagData.Text = "Tag Data: BADGEEDIPPYGNATHODONTSAURPRURODONS"
        Me.lblTagData.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmsMenu
        '
        Me.cmsMenu.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmsMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOptions, Me.mnuSep1, Me.mnuExit})
        Me.cmsMenu.Name = "cmsMenu"
        Me.cmsMenu.Size = New System.Drawing.Size(167, 78)
        '
        'mnuOptions
        '
        Me.mnuOptions.Name = "mnuOptions"
        Me.mnuOptions.Size = New System.Drawing.Size(166, 34)
        Me.mnuOptions.Text = "Options"
        '
        'mnuSep1
        '
        Me.mnuSep1.Name = "mnuSep1"
        Me.mnuSep1.Size = New System.Drawing.Size(163, 6)
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(166, 34)
        Me.mnuExit.Text = "Exit"
        '
        'btnMenu
        '
        Me.btnMenu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMenu.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnMenu.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMenu.Image = My.Resources.Resources.navigate_up
        Me.btnMenu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMenu.Location = New System.Drawing.Point(842, 622)
        Me.btnMenu.Name = "btnMenu"
        Me.btnMenu.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.btnMenu.Size = New System.Drawing.Size(161, 57)
        Me.btnMenu.TabIndex = 61
        Me.btnMenu.Text = "Menu"
        Me.btnMenu.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMenu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnMenu.UseVisualStyleBackColor = False
        '
        'picNAPEX
        '
        Me.picNAPEX.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picNAPEX.Image = CType(resources.GetObject("picNAPEX.Image"), System.Drawing.Image)
        Me.picNAPEX.Location = New System.Drawing.Point(749, 2)
        Me.picNAPEX.Name = "picNAPEX"
        Me.picNAPEX.Size = New System.Drawing.Size(259, 134)
        Me.picNAPEX.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picNAPEX.TabIndex = 1
        Me.picNAPEX.TabStop = False
        '
        'picMivivio
        '
        Me.picMivivio.Image = CType(resources.GetObject("picMivivio.Image"), System.Drawing.Image)
        Me.picMivivio.InitialImage = CType(resources.GetObject("picMivivio.InitialImage"), System.Drawing.Image)
        Me.picMivivio.Location = New System.Drawing.Point(0, 0)
        Me.picMivivio.Name = "picMivivio"
        Me.picMivivio.Size = New System.Drawing.Size(249, 134)
        Me.picMivivio.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picMivivio.TabIndex = 0
        Me.picMivivio.TabStop = False
        '
        'btnPause
        '
        Me.btnPause.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPause.BackColor = System.Drawing.Color.AntiqueWhite
        Me.btnPause.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPause.Location = New System.Drawing.Point(0, 622)
        Me.btnPause.Name = "btnPause"
        Me.btnPause.Size = New System.Drawing.Size(124, 55)
        Me.btnPause.TabIndex = 62
        Me.btnPause.Text = "Pause"
        Me.btnPause.UseVisualStyleBackColor = False
        '
        'btnReset
        '
        Me.btnReset.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnReset.BackColor = System.Drawing.Color.Red
        Me.btnReset.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReset.ForeColor = System.Drawing.Color.White
        Me.btnReset.Location = New System.Drawing.Point(439, 626)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(124, 55)
        Me.btnReset.TabIndex = 63
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = False
        '
        'pnlMessage
        '
        Me.pnlMessage.Controls.Add(Me.lblMessage)
        Me.pnlMessage.Location = New System.Drawing.Point(816, 112)
        Me.pnlMessage.Name = "pnlMessage"
        Me.pnlMessage.Size = New System.Drawing.Size(240, 141)
        Me.pnlMessage.TabIndex = 64
        Me.pnlMessage.Visible = False
        '
        'lblMessage
        '
        Me.lblMessage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMessage.BackColor = System.Drawing.Color.Azure
        Me.lblMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMessage.Location = New System.Drawing.Point(21, 16)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(202, 106)
        Me.lblMessage.TabIndex = 0
        Me.lblMessage.Text = "Message"
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tmrResetting
        '
        Me.tmrResetting.Interval = 1500
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGray
        Me.ClientSize = New System.Drawing.Size(1008, 729)
        Me.Controls.Add(Me.pnlMessage)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnPause)
        Me.Controls.Add(Me.btnMenu)
        Me.Controls.Add(Me.lblTagData)
        Me.Controls.Add(Me.lblRFIDTagsApplied)
        Me.Controls.Add(Me.lblBundlesSeenCnt)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.lblProductSKU)
        Me.Controls.Add(Me.lblCurrentState)
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.Controls.Add(Me.TableLayoutPanel5)
        Me.Controls.Add(Me.lblLine)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.picNAPEX)
        Me.Controls.Add(Me.picMivivio)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.Text = "Fastener Station:"
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        CType(Me.picPrinterStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picCoreStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picApplicatorStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDigital_IOStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        CType(Me.picTagStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTagOnTamp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsMenu.ResumeLayout(False)
        CType(Me.picNAPEX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMivivio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMessage.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picMivivio As System.Windows.Forms.PictureBox
    Friend WithEvents picNAPEX As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblLine As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel5 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents picCoreStatus As System.Windows.Forms.PictureBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents picApplicatorStatus As System.Windows.Forms.PictureBox
    Friend WithEvents picDigital_IOStatus As System.Windows.Forms.PictureBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblTagOnXBundles As System.Windows.Forms.Label
    Friend WithEvents picTagStatus As System.Windows.Forms.PictureBox
    Friend WithEvents picTagOnTamp As System.Windows.Forms.PictureBox
    Friend WithEvents lblCurrentState As System.Windows.Forms.Label
    Friend WithEvents lblProductSKU As System.Windows.Forms.Label
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents lblBundlesSeenCnt As System.Windows.Forms.Label
    Friend WithEvents lblRFIDTagsApplied As System.Windows.Forms.Label
    Friend WithEvents lblTagData As System.Windows.Forms.Label
    Friend WithEvents cmsMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnMenu As System.Windows.Forms.Button
    Friend WithEvents lblTagBundleCnt As System.Windows.Forms.Label
    Friend WithEvents picPrinterStatus As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnPause As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents pnlMessage As System.Windows.Forms.Panel
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents tmrResetting As System.Windows.Forms.Timer

End Class
