<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.fbdDir = New System.Windows.Forms.FolderBrowserDialog()
        Me.txtDir = New System.Windows.Forms.TextBox()
        Me.imgLstDisk = New System.Windows.Forms.ImageList(Me.components)
        Me.lklUpdate = New System.Windows.Forms.LinkLabel()
        Me.lklBlog = New System.Windows.Forms.LinkLabel()
        Me.tsMain = New System.Windows.Forms.ToolStrip()
        Me.lvDiskList = New System.Windows.Forms.ListView()
        Me.chDriverName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chDir = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.imgLstDiskSmall = New System.Windows.Forms.ImageList(Me.components)
        Me.cbDriverName = New System.Windows.Forms.ComboBox()
        Me.tsDirSelect = New System.Windows.Forms.ToolStrip()
        Me.btnDirSelect = New System.Windows.Forms.ToolStripButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.bwDriveWatch = New System.ComponentModel.BackgroundWorker()
        Me.lblSp = New System.Windows.Forms.Label()
        Me.大图标LToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.小图标SToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.详细信息DToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.列表ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.标题TToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsddBtnLook = New System.Windows.Forms.ToolStripDropDownButton()
        Me.btnAdd = New System.Windows.Forms.ToolStripButton()
        Me.btnDel = New System.Windows.Forms.ToolStripButton()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.tsMain.SuspendLayout()
        Me.tsDirSelect.SuspendLayout()
        Me.SuspendLayout()
        '
        'fbdDir
        '
        Me.fbdDir.Description = "选择一个待虚拟的文件夹"
        '
        'txtDir
        '
        Me.txtDir.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDir.Location = New System.Drawing.Point(151, 251)
        Me.txtDir.Name = "txtDir"
        Me.txtDir.Size = New System.Drawing.Size(260, 21)
        Me.txtDir.TabIndex = 4
        '
        'imgLstDisk
        '
        Me.imgLstDisk.ImageStream = CType(resources.GetObject("imgLstDisk.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgLstDisk.TransparentColor = System.Drawing.Color.Transparent
        Me.imgLstDisk.Images.SetKeyName(0, "Hard Drive Downloads 3.ico")
        '
        'lklUpdate
        '
        Me.lklUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lklUpdate.AutoSize = True
        Me.lklUpdate.Location = New System.Drawing.Point(399, 2)
        Me.lklUpdate.Name = "lklUpdate"
        Me.lklUpdate.Size = New System.Drawing.Size(53, 12)
        Me.lklUpdate.TabIndex = 10
        Me.lklUpdate.TabStop = True
        Me.lklUpdate.Text = "检查更新"
        '
        'lklBlog
        '
        Me.lklBlog.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lklBlog.AutoSize = True
        Me.lklBlog.Location = New System.Drawing.Point(340, 2)
        Me.lklBlog.Name = "lklBlog"
        Me.lklBlog.Size = New System.Drawing.Size(53, 12)
        Me.lklBlog.TabIndex = 11
        Me.lklBlog.TabStop = True
        Me.lklBlog.Text = "我的博客"
        '
        'tsMain
        '
        Me.tsMain.BackColor = System.Drawing.Color.Transparent
        Me.tsMain.Dock = System.Windows.Forms.DockStyle.None
        Me.tsMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnDel, Me.btnAdd, Me.tsddBtnLook})
        Me.tsMain.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsMain.Location = New System.Drawing.Point(10, 248)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.tsMain.Size = New System.Drawing.Size(78, 25)
        Me.tsMain.TabIndex = 12
        Me.tsMain.Text = "tsOperate"
        '
        'lvDiskList
        '
        Me.lvDiskList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvDiskList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chDriverName, Me.chDir})
        Me.lvDiskList.FullRowSelect = True
        Me.lvDiskList.GridLines = True
        Me.lvDiskList.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvDiskList.HideSelection = False
        Me.lvDiskList.LargeImageList = Me.imgLstDisk
        Me.lvDiskList.Location = New System.Drawing.Point(10, 24)
        Me.lvDiskList.MultiSelect = False
        Me.lvDiskList.Name = "lvDiskList"
        Me.lvDiskList.Size = New System.Drawing.Size(430, 221)
        Me.lvDiskList.SmallImageList = Me.imgLstDiskSmall
        Me.lvDiskList.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvDiskList.TabIndex = 13
        Me.lvDiskList.TileSize = New System.Drawing.Size(400, 56)
        Me.lvDiskList.UseCompatibleStateImageBehavior = False
        Me.lvDiskList.View = System.Windows.Forms.View.Tile
        '
        'chDriverName
        '
        Me.chDriverName.Text = "虚拟盘符"
        Me.chDriverName.Width = 100
        '
        'chDir
        '
        Me.chDir.Text = "路径"
        Me.chDir.Width = 239
        '
        'imgLstDiskSmall
        '
        Me.imgLstDiskSmall.ImageStream = CType(resources.GetObject("imgLstDiskSmall.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgLstDiskSmall.TransparentColor = System.Drawing.Color.Transparent
        Me.imgLstDiskSmall.Images.SetKeyName(0, "Hard Drive Downloads 3.ico")
        '
        'cbDriverName
        '
        Me.cbDriverName.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbDriverName.DropDownHeight = 200
        Me.cbDriverName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDriverName.IntegralHeight = False
        Me.cbDriverName.Location = New System.Drawing.Point(91, 251)
        Me.cbDriverName.Name = "cbDriverName"
        Me.cbDriverName.Size = New System.Drawing.Size(54, 20)
        Me.cbDriverName.TabIndex = 14
        '
        'tsDirSelect
        '
        Me.tsDirSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tsDirSelect.BackColor = System.Drawing.Color.Transparent
        Me.tsDirSelect.Dock = System.Windows.Forms.DockStyle.None
        Me.tsDirSelect.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsDirSelect.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnDirSelect})
        Me.tsDirSelect.Location = New System.Drawing.Point(414, 248)
        Me.tsDirSelect.Name = "tsDirSelect"
        Me.tsDirSelect.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.tsDirSelect.Size = New System.Drawing.Size(26, 25)
        Me.tsDirSelect.TabIndex = 15
        Me.tsDirSelect.Text = "ToolStrip1"
        '
        'btnDirSelect
        '
        Me.btnDirSelect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDirSelect.Image = CType(resources.GetObject("btnDirSelect.Image"), System.Drawing.Image)
        Me.btnDirSelect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDirSelect.Name = "btnDirSelect"
        Me.btnDirSelect.Size = New System.Drawing.Size(23, 22)
        Me.btnDirSelect.Text = "ToolStripButton1"
        Me.btnDirSelect.ToolTipText = "选择目录"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(203, 12)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "同访问的目录连接在一起的虚拟盘符:"
        '
        'lblSp
        '
        Me.lblSp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSp.Location = New System.Drawing.Point(10, 284)
        Me.lblSp.Name = "lblSp"
        Me.lblSp.Size = New System.Drawing.Size(430, 2)
        Me.lblSp.TabIndex = 17
        '
        '大图标LToolStripMenuItem
        '
        Me.大图标LToolStripMenuItem.Name = "大图标LToolStripMenuItem"
        Me.大图标LToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.大图标LToolStripMenuItem.Text = "大图标(&A)"
        '
        '小图标SToolStripMenuItem
        '
        Me.小图标SToolStripMenuItem.Name = "小图标SToolStripMenuItem"
        Me.小图标SToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.小图标SToolStripMenuItem.Text = "小图标(&S)"
        '
        '详细信息DToolStripMenuItem
        '
        Me.详细信息DToolStripMenuItem.Name = "详细信息DToolStripMenuItem"
        Me.详细信息DToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.详细信息DToolStripMenuItem.Text = "详细信息(&D)"
        '
        '列表ToolStripMenuItem
        '
        Me.列表ToolStripMenuItem.Name = "列表ToolStripMenuItem"
        Me.列表ToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.列表ToolStripMenuItem.Text = "列表(&L)"
        '
        '标题TToolStripMenuItem
        '
        Me.标题TToolStripMenuItem.Name = "标题TToolStripMenuItem"
        Me.标题TToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.标题TToolStripMenuItem.Text = "标题(&T)"
        '
        'tsddBtnLook
        '
        Me.tsddBtnLook.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsddBtnLook.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.大图标LToolStripMenuItem, Me.小图标SToolStripMenuItem, Me.详细信息DToolStripMenuItem, Me.列表ToolStripMenuItem, Me.标题TToolStripMenuItem})
        Me.tsddBtnLook.Image = CType(resources.GetObject("tsddBtnLook.Image"), System.Drawing.Image)
        Me.tsddBtnLook.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsddBtnLook.Name = "tsddBtnLook"
        Me.tsddBtnLook.Size = New System.Drawing.Size(29, 22)
        Me.tsddBtnLook.Text = "查看"
        '
        'btnAdd
        '
        Me.btnAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(23, 22)
        Me.btnAdd.Text = "添加盘符"
        '
        'btnDel
        '
        Me.btnDel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDel.Enabled = False
        Me.btnDel.Image = CType(resources.GetObject("btnDel.Image"), System.Drawing.Image)
        Me.btnDel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(23, 22)
        Me.btnDel.Text = "ToolStripButton1"
        Me.btnDel.ToolTipText = "卸载盘符"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(342, 294)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(98, 23)
        Me.btnClose.TabIndex = 18
        Me.btnClose.Text = "关闭"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(452, 326)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblSp)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tsDirSelect)
        Me.Controls.Add(Me.txtDir)
        Me.Controls.Add(Me.cbDriverName)
        Me.Controls.Add(Me.lvDiskList)
        Me.Controls.Add(Me.tsMain)
        Me.Controls.Add(Me.lklBlog)
        Me.Controls.Add(Me.lklUpdate)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(460, 360)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "盘符虚拟器 1.1"
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        Me.tsDirSelect.ResumeLayout(False)
        Me.tsDirSelect.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents fbdDir As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents txtDir As System.Windows.Forms.TextBox
    Friend WithEvents lklUpdate As System.Windows.Forms.LinkLabel
    Friend WithEvents lklBlog As System.Windows.Forms.LinkLabel
    Friend WithEvents imgLstDisk As System.Windows.Forms.ImageList
    Friend WithEvents tsMain As System.Windows.Forms.ToolStrip
    Friend WithEvents lvDiskList As System.Windows.Forms.ListView
    Friend WithEvents chDriverName As System.Windows.Forms.ColumnHeader
    Friend WithEvents chDir As System.Windows.Forms.ColumnHeader
    Friend WithEvents cbDriverName As System.Windows.Forms.ComboBox
    Friend WithEvents tsDirSelect As System.Windows.Forms.ToolStrip
    Friend WithEvents btnDirSelect As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents imgLstDiskSmall As System.Windows.Forms.ImageList
    Friend WithEvents bwDriveWatch As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblSp As System.Windows.Forms.Label
    Friend WithEvents btnDel As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAdd As System.Windows.Forms.ToolStripButton
    Private WithEvents tsddBtnLook As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents 大图标LToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 小图标SToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 详细信息DToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 列表ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 标题TToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnClose As System.Windows.Forms.Button

End Class
