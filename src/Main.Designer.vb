<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.T1 = New System.Windows.Forms.TreeView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmNoRobot = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.txFilter = New System.Windows.Forms.TextBox()
        Me.btOpen = New System.Windows.Forms.Button()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer6 = New System.Windows.Forms.SplitContainer()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.txKey = New System.Windows.Forms.TextBox()
        Me.txTitle = New System.Windows.Forms.TextBox()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer5 = New System.Windows.Forms.SplitContainer()
        Me.W1 = New System.Windows.Forms.WebBrowser()
        Me.SplitContainer7 = New System.Windows.Forms.SplitContainer()
        Me.G1 = New System.Windows.Forms.DataGridView()
        Me.G2 = New System.Windows.Forms.DataGridView()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btSave = New System.Windows.Forms.Button()
        Me.btSetFTP = New System.Windows.Forms.Button()
        Me.btSaveFTP = New System.Windows.Forms.Button()
        Me.btCheckLocal = New System.Windows.Forms.Button()
        Me.btCheckInet = New System.Windows.Forms.Button()
        Me.btSaveIndex = New System.Windows.Forms.Button()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ErrMsg = New System.Windows.Forms.ToolStripLabel()
        Me.ProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.SplitContainer6.Panel1.SuspendLayout()
        Me.SplitContainer6.Panel2.SuspendLayout()
        Me.SplitContainer6.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        Me.SplitContainer5.Panel1.SuspendLayout()
        Me.SplitContainer5.Panel2.SuspendLayout()
        Me.SplitContainer5.SuspendLayout()
        Me.SplitContainer7.Panel1.SuspendLayout()
        Me.SplitContainer7.Panel2.SuspendLayout()
        Me.SplitContainer7.SuspendLayout()
        CType(Me.G1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.G2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.SplitContainer1)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(824, 572)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(824, 597)
        Me.ToolStripContainer1.TabIndex = 0
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer1.Size = New System.Drawing.Size(824, 572)
        Me.SplitContainer1.SplitterDistance = 217
        Me.SplitContainer1.TabIndex = 0
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.T1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.TableLayoutPanel2)
        Me.SplitContainer2.Size = New System.Drawing.Size(217, 572)
        Me.SplitContainer2.SplitterDistance = 539
        Me.SplitContainer2.TabIndex = 0
        '
        'T1
        '
        Me.T1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.T1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.T1.ImageIndex = 0
        Me.T1.ImageList = Me.ImageList1
        Me.T1.Location = New System.Drawing.Point(0, 0)
        Me.T1.Name = "T1"
        Me.T1.SelectedImageIndex = 2
        Me.T1.Size = New System.Drawing.Size(217, 541)
        Me.T1.TabIndex = 0
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmEdit, Me.cmNoRobot})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(161, 36)
        '
        'cmEdit
        '
        Me.cmEdit.BackColor = System.Drawing.SystemColors.Menu
        Me.cmEdit.Name = "cmEdit"
        Me.cmEdit.Size = New System.Drawing.Size(100, 14)
        Me.cmEdit.Text = "Edit"
        Me.cmEdit.ToolTipText = "Редактировать файл"
        '
        'cmNoRobot
        '
        Me.cmNoRobot.BackColor = System.Drawing.SystemColors.Menu
        Me.cmNoRobot.Name = "cmNoRobot"
        Me.cmNoRobot.Size = New System.Drawing.Size(100, 14)
        Me.cmNoRobot.Text = "NoIndex"
        Me.cmNoRobot.ToolTipText = "Не индексировать в поисковых машинах"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "i51.ico")
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.80645!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 74.19355!))
        Me.TableLayoutPanel2.Controls.Add(Me.txFilter, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btOpen, 1, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(217, 27)
        Me.TableLayoutPanel2.TabIndex = 2
        '
        'txFilter
        '
        Me.txFilter.Dock = System.Windows.Forms.DockStyle.Left
        Me.txFilter.Location = New System.Drawing.Point(3, 3)
        Me.txFilter.Name = "txFilter"
        Me.txFilter.Size = New System.Drawing.Size(40, 20)
        Me.txFilter.TabIndex = 2
        Me.txFilter.Text = "*.htm*"
        '
        'btOpen
        '
        Me.btOpen.Location = New System.Drawing.Point(58, 3)
        Me.btOpen.Name = "btOpen"
        Me.btOpen.Size = New System.Drawing.Size(75, 23)
        Me.btOpen.TabIndex = 1
        Me.btOpen.Text = "OpenLocal"
        Me.btOpen.UseVisualStyleBackColor = True
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.SplitContainer6)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.SplitContainer4)
        Me.SplitContainer3.Size = New System.Drawing.Size(603, 572)
        Me.SplitContainer3.SplitterDistance = 60
        Me.SplitContainer3.TabIndex = 0
        '
        'SplitContainer6
        '
        Me.SplitContainer6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer6.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer6.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer6.Name = "SplitContainer6"
        '
        'SplitContainer6.Panel1
        '
        Me.SplitContainer6.Panel1.Controls.Add(Me.Label2)
        Me.SplitContainer6.Panel1.Controls.Add(Me.Label1)
        '
        'SplitContainer6.Panel2
        '
        Me.SplitContainer6.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer6.Size = New System.Drawing.Size(603, 60)
        Me.SplitContainer6.SplitterDistance = 68
        Me.SplitContainer6.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "KeyWords"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(27, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Title"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.txKey, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txTitle, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(531, 60)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'txKey
        '
        Me.txKey.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txKey.Location = New System.Drawing.Point(3, 33)
        Me.txKey.Name = "txKey"
        Me.txKey.Size = New System.Drawing.Size(525, 20)
        Me.txKey.TabIndex = 4
        '
        'txTitle
        '
        Me.txTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txTitle.Location = New System.Drawing.Point(3, 3)
        Me.txTitle.Name = "txTitle"
        Me.txTitle.Size = New System.Drawing.Size(525, 20)
        Me.txTitle.TabIndex = 1
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Name = "SplitContainer4"
        Me.SplitContainer4.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.SplitContainer5)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.FlowLayoutPanel1)
        Me.SplitContainer4.Size = New System.Drawing.Size(603, 508)
        Me.SplitContainer4.SplitterDistance = 479
        Me.SplitContainer4.TabIndex = 0
        '
        'SplitContainer5
        '
        Me.SplitContainer5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer5.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer5.Name = "SplitContainer5"
        Me.SplitContainer5.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer5.Panel1
        '
        Me.SplitContainer5.Panel1.Controls.Add(Me.W1)
        '
        'SplitContainer5.Panel2
        '
        Me.SplitContainer5.Panel2.Controls.Add(Me.SplitContainer7)
        Me.SplitContainer5.Size = New System.Drawing.Size(603, 479)
        Me.SplitContainer5.SplitterDistance = 353
        Me.SplitContainer5.TabIndex = 1
        '
        'W1
        '
        Me.W1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.W1.Location = New System.Drawing.Point(0, 0)
        Me.W1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.W1.Name = "W1"
        Me.W1.Size = New System.Drawing.Size(603, 353)
        Me.W1.TabIndex = 0
        '
        'SplitContainer7
        '
        Me.SplitContainer7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer7.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer7.Name = "SplitContainer7"
        Me.SplitContainer7.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer7.Panel1
        '
        Me.SplitContainer7.Panel1.Controls.Add(Me.G1)
        '
        'SplitContainer7.Panel2
        '
        Me.SplitContainer7.Panel2.Controls.Add(Me.G2)
        Me.SplitContainer7.Size = New System.Drawing.Size(603, 122)
        Me.SplitContainer7.SplitterDistance = 60
        Me.SplitContainer7.TabIndex = 1
        '
        'G1
        '
        Me.G1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.G1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.G1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.G1.Location = New System.Drawing.Point(0, 0)
        Me.G1.MultiSelect = False
        Me.G1.Name = "G1"
        Me.G1.RowTemplate.Height = 18
        Me.G1.Size = New System.Drawing.Size(603, 60)
        Me.G1.TabIndex = 0
        '
        'G2
        '
        Me.G2.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.G2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.G2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.G2.Location = New System.Drawing.Point(0, 0)
        Me.G2.Name = "G2"
        Me.G2.Size = New System.Drawing.Size(603, 58)
        Me.G2.TabIndex = 0
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.btSave)
        Me.FlowLayoutPanel1.Controls.Add(Me.btSetFTP)
        Me.FlowLayoutPanel1.Controls.Add(Me.btSaveFTP)
        Me.FlowLayoutPanel1.Controls.Add(Me.btCheckLocal)
        Me.FlowLayoutPanel1.Controls.Add(Me.btCheckInet)
        Me.FlowLayoutPanel1.Controls.Add(Me.btSaveIndex)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(603, 25)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'btSave
        '
        Me.btSave.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btSave.Enabled = False
        Me.btSave.Location = New System.Drawing.Point(3, 3)
        Me.btSave.Name = "btSave"
        Me.btSave.Size = New System.Drawing.Size(75, 23)
        Me.btSave.TabIndex = 5
        Me.btSave.Text = "SaveLocal"
        Me.btSave.UseVisualStyleBackColor = True
        '
        'btSetFTP
        '
        Me.btSetFTP.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btSetFTP.Enabled = False
        Me.btSetFTP.Location = New System.Drawing.Point(84, 3)
        Me.btSetFTP.Name = "btSetFTP"
        Me.btSetFTP.Size = New System.Drawing.Size(75, 23)
        Me.btSetFTP.TabIndex = 8
        Me.btSetFTP.Text = "SetFTP"
        Me.btSetFTP.UseVisualStyleBackColor = True
        '
        'btSaveFTP
        '
        Me.btSaveFTP.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btSaveFTP.Enabled = False
        Me.btSaveFTP.Location = New System.Drawing.Point(165, 3)
        Me.btSaveFTP.Name = "btSaveFTP"
        Me.btSaveFTP.Size = New System.Drawing.Size(75, 23)
        Me.btSaveFTP.TabIndex = 7
        Me.btSaveFTP.Text = "SaveFTP"
        Me.btSaveFTP.UseVisualStyleBackColor = True
        '
        'btCheckLocal
        '
        Me.btCheckLocal.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btCheckLocal.Enabled = False
        Me.btCheckLocal.Location = New System.Drawing.Point(246, 3)
        Me.btCheckLocal.Name = "btCheckLocal"
        Me.btCheckLocal.Size = New System.Drawing.Size(75, 23)
        Me.btCheckLocal.TabIndex = 6
        Me.btCheckLocal.Text = "CheckLocal"
        Me.btCheckLocal.UseVisualStyleBackColor = True
        '
        'btCheckInet
        '
        Me.btCheckInet.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btCheckInet.Enabled = False
        Me.btCheckInet.Location = New System.Drawing.Point(327, 3)
        Me.btCheckInet.Name = "btCheckInet"
        Me.btCheckInet.Size = New System.Drawing.Size(75, 23)
        Me.btCheckInet.TabIndex = 10
        Me.btCheckInet.Text = "CheckInet"
        Me.btCheckInet.UseVisualStyleBackColor = True
        '
        'btSaveIndex
        '
        Me.btSaveIndex.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btSaveIndex.Enabled = False
        Me.btSaveIndex.Location = New System.Drawing.Point(408, 3)
        Me.btSaveIndex.Name = "btSaveIndex"
        Me.btSaveIndex.Size = New System.Drawing.Size(75, 23)
        Me.btSaveIndex.TabIndex = 9
        Me.btSaveIndex.Text = "SaveIndex"
        Me.btSaveIndex.UseVisualStyleBackColor = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ErrMsg, Me.ProgressBar1})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(143, 25)
        Me.ToolStrip1.Stretch = True
        Me.ToolStrip1.TabIndex = 0
        '
        'ErrMsg
        '
        Me.ErrMsg.Name = "ErrMsg"
        Me.ErrMsg.Size = New System.Drawing.Size(0, 22)
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(100, 22)
        Me.ProgressBar1.Visible = False
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyToolStripMenuItem})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(111, 26)
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(110, 22)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(824, 597)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Main"
        Me.Text = "Сайт  "
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ContextMenuStrip1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.ResumeLayout(False)
        Me.SplitContainer6.Panel1.ResumeLayout(False)
        Me.SplitContainer6.Panel1.PerformLayout()
        Me.SplitContainer6.Panel2.ResumeLayout(False)
        Me.SplitContainer6.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        Me.SplitContainer4.ResumeLayout(False)
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        Me.SplitContainer5.Panel2.ResumeLayout(False)
        Me.SplitContainer5.ResumeLayout(False)
        Me.SplitContainer7.Panel1.ResumeLayout(False)
        Me.SplitContainer7.Panel2.ResumeLayout(False)
        Me.SplitContainer7.ResumeLayout(False)
        CType(Me.G1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.G2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer4 As System.Windows.Forms.SplitContainer
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SplitContainer5 As System.Windows.Forms.SplitContainer
    Friend WithEvents W1 As System.Windows.Forms.WebBrowser
    Friend WithEvents G1 As System.Windows.Forms.DataGridView
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btSaveIndex As System.Windows.Forms.Button
    Friend WithEvents btSetFTP As System.Windows.Forms.Button
    Friend WithEvents btSaveFTP As System.Windows.Forms.Button
    Friend WithEvents btCheckLocal As System.Windows.Forms.Button
    Friend WithEvents btSave As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents SplitContainer6 As System.Windows.Forms.SplitContainer
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txKey As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txFilter As System.Windows.Forms.TextBox
    Friend WithEvents btOpen As System.Windows.Forms.Button
    Friend WithEvents btCheckInet As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmNoRobot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents T1 As System.Windows.Forms.TreeView
    Friend WithEvents SplitContainer7 As System.Windows.Forms.SplitContainer
    Friend WithEvents G2 As System.Windows.Forms.DataGridView
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ErrMsg As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ToolStripProgressBar

End Class
