<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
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

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.mnustrMain = New System.Windows.Forms.MenuStrip()
        Me.파일ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChangeFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmSaveTip = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.편집ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmAddTip = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmEditTip = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmDeleteTip = New System.Windows.Forms.ToolStripMenuItem()
        Me.보기ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.검색ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.결과창ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.검색ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSearch = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmResult = New System.Windows.Forms.ToolStripMenuItem()
        Me.wndToolBar = New System.Windows.Forms.ToolBar()
        Me.tlbAdd = New System.Windows.Forms.ToolBarButton()
        Me.tlbUpdate = New System.Windows.Forms.ToolBarButton()
        Me.tlbDelete = New System.Windows.Forms.ToolBarButton()
        Me.tlbSearch = New System.Windows.Forms.ToolBarButton()
        Me.tlbResultView = New System.Windows.Forms.ToolBarButton()
        Me.tlbSep = New System.Windows.Forms.ToolBarButton()
        Me.tlbSave = New System.Windows.Forms.ToolBarButton()
        Me.imglstTool = New System.Windows.Forms.ImageList(Me.components)
        Me.wndStatusBar = New System.Windows.Forms.StatusBar()
        Me.panLeft = New System.Windows.Forms.Panel()
        Me.treeContents = New System.Windows.Forms.TreeView()
        Me.wndSplitter = New System.Windows.Forms.Splitter()
        Me.panRight = New System.Windows.Forms.Panel()
        Me.rtxtNote = New System.Windows.Forms.RichTextBox()
        Me.wndSplitter2 = New System.Windows.Forms.Splitter()
        Me.panBottom = New System.Windows.Forms.Panel()
        Me.panSearch = New System.Windows.Forms.Panel()
        Me.lvResult = New System.Windows.Forms.ListView()
        Me.panBottomTitle = New System.Windows.Forms.Panel()
        Me.picResultClose = New System.Windows.Forms.PictureBox()
        Me.lblResult = New System.Windows.Forms.Label()
        Me.imglstTree = New System.Windows.Forms.ImageList(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.FontToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectionBackColorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ForeColorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlignmentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LeftToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CenterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RightToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.FindToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.AddImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.팁추가ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip3 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.팁수정ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.팁삭제ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnustrMain.SuspendLayout()
        Me.panLeft.SuspendLayout()
        Me.panRight.SuspendLayout()
        Me.panBottom.SuspendLayout()
        Me.panSearch.SuspendLayout()
        Me.panBottomTitle.SuspendLayout()
        CType(Me.picResultClose, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.ContextMenuStrip3.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnustrMain
        '
        Me.mnustrMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.파일ToolStripMenuItem, Me.편집ToolStripMenuItem, Me.보기ToolStripMenuItem, Me.검색ToolStripMenuItem1})
        Me.mnustrMain.Location = New System.Drawing.Point(0, 0)
        Me.mnustrMain.Name = "mnustrMain"
        Me.mnustrMain.Size = New System.Drawing.Size(672, 24)
        Me.mnustrMain.TabIndex = 0
        Me.mnustrMain.Text = "MenuStrip1"
        '
        '파일ToolStripMenuItem
        '
        Me.파일ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.ChangeFileToolStripMenuItem, Me.ToolStripSeparator6, Me.tsmSaveTip, Me.ToolStripSeparator1, Me.ExitToolStripMenuItem})
        Me.파일ToolStripMenuItem.Name = "파일ToolStripMenuItem"
        Me.파일ToolStripMenuItem.Size = New System.Drawing.Size(43, 20)
        Me.파일ToolStripMenuItem.Text = "파일"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.NewToolStripMenuItem.Text = "새 팁 파일 만들기"
        '
        'ChangeFileToolStripMenuItem
        '
        Me.ChangeFileToolStripMenuItem.Name = "ChangeFileToolStripMenuItem"
        Me.ChangeFileToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.ChangeFileToolStripMenuItem.Text = "팁 파일 변경"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(167, 6)
        '
        'tsmSaveTip
        '
        Me.tsmSaveTip.Name = "tsmSaveTip"
        Me.tsmSaveTip.Size = New System.Drawing.Size(170, 22)
        Me.tsmSaveTip.Text = "팁 내용 저장"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(167, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.ExitToolStripMenuItem.Text = "종료"
        '
        '편집ToolStripMenuItem
        '
        Me.편집ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmAddTip, Me.tsmEditTip, Me.tsmDeleteTip})
        Me.편집ToolStripMenuItem.Name = "편집ToolStripMenuItem"
        Me.편집ToolStripMenuItem.Size = New System.Drawing.Size(43, 20)
        Me.편집ToolStripMenuItem.Text = "편집"
        '
        'tsmAddTip
        '
        Me.tsmAddTip.Name = "tsmAddTip"
        Me.tsmAddTip.Size = New System.Drawing.Size(114, 22)
        Me.tsmAddTip.Text = "팁 추가"
        '
        'tsmEditTip
        '
        Me.tsmEditTip.Name = "tsmEditTip"
        Me.tsmEditTip.Size = New System.Drawing.Size(114, 22)
        Me.tsmEditTip.Text = "팁 수정"
        '
        'tsmDeleteTip
        '
        Me.tsmDeleteTip.Name = "tsmDeleteTip"
        Me.tsmDeleteTip.Size = New System.Drawing.Size(114, 22)
        Me.tsmDeleteTip.Text = "팁 삭제"
        '
        '보기ToolStripMenuItem
        '
        Me.보기ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.검색ToolStripMenuItem, Me.결과창ToolStripMenuItem})
        Me.보기ToolStripMenuItem.Name = "보기ToolStripMenuItem"
        Me.보기ToolStripMenuItem.Size = New System.Drawing.Size(43, 20)
        Me.보기ToolStripMenuItem.Text = "보기"
        '
        '검색ToolStripMenuItem
        '
        Me.검색ToolStripMenuItem.Name = "검색ToolStripMenuItem"
        Me.검색ToolStripMenuItem.Size = New System.Drawing.Size(114, 22)
        Me.검색ToolStripMenuItem.Text = "검색"
        '
        '결과창ToolStripMenuItem
        '
        Me.결과창ToolStripMenuItem.Checked = True
        Me.결과창ToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.결과창ToolStripMenuItem.Name = "결과창ToolStripMenuItem"
        Me.결과창ToolStripMenuItem.Size = New System.Drawing.Size(114, 22)
        Me.결과창ToolStripMenuItem.Text = "결과 창"
        '
        '검색ToolStripMenuItem1
        '
        Me.검색ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmSearch, Me.tsmResult})
        Me.검색ToolStripMenuItem1.Name = "검색ToolStripMenuItem1"
        Me.검색ToolStripMenuItem1.Size = New System.Drawing.Size(43, 20)
        Me.검색ToolStripMenuItem1.Text = "찾기"
        '
        'tsmSearch
        '
        Me.tsmSearch.Name = "tsmSearch"
        Me.tsmSearch.Size = New System.Drawing.Size(122, 22)
        Me.tsmSearch.Text = "검색"
        '
        'tsmResult
        '
        Me.tsmResult.Name = "tsmResult"
        Me.tsmResult.Size = New System.Drawing.Size(122, 22)
        Me.tsmResult.Text = "검색결과"
        '
        'wndToolBar
        '
        Me.wndToolBar.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.wndToolBar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tlbAdd, Me.tlbUpdate, Me.tlbDelete, Me.tlbSearch, Me.tlbResultView, Me.tlbSep, Me.tlbSave})
        Me.wndToolBar.ButtonSize = New System.Drawing.Size(24, 24)
        Me.wndToolBar.DropDownArrows = True
        Me.wndToolBar.ImageList = Me.imglstTool
        Me.wndToolBar.Location = New System.Drawing.Point(0, 24)
        Me.wndToolBar.Name = "wndToolBar"
        Me.wndToolBar.ShowToolTips = True
        Me.wndToolBar.Size = New System.Drawing.Size(672, 28)
        Me.wndToolBar.TabIndex = 1
        '
        'tlbAdd
        '
        Me.tlbAdd.ImageIndex = 0
        Me.tlbAdd.Name = "tlbAdd"
        Me.tlbAdd.ToolTipText = "팁 정보 추가"
        '
        'tlbUpdate
        '
        Me.tlbUpdate.ImageIndex = 1
        Me.tlbUpdate.Name = "tlbUpdate"
        Me.tlbUpdate.ToolTipText = "팁 정보 수정"
        '
        'tlbDelete
        '
        Me.tlbDelete.ImageIndex = 2
        Me.tlbDelete.Name = "tlbDelete"
        Me.tlbDelete.ToolTipText = "팁 정보 삭제"
        '
        'tlbSearch
        '
        Me.tlbSearch.ImageIndex = 3
        Me.tlbSearch.Name = "tlbSearch"
        '
        'tlbResultView
        '
        Me.tlbResultView.ImageIndex = 4
        Me.tlbResultView.Name = "tlbResultView"
        Me.tlbResultView.ToolTipText = "찾기 결과 보기"
        '
        'tlbSep
        '
        Me.tlbSep.Name = "tlbSep"
        Me.tlbSep.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tlbSave
        '
        Me.tlbSave.ImageIndex = 5
        Me.tlbSave.Name = "tlbSave"
        Me.tlbSave.ToolTipText = "팁 내용 저장"
        '
        'imglstTool
        '
        Me.imglstTool.ImageStream = CType(resources.GetObject("imglstTool.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglstTool.TransparentColor = System.Drawing.Color.Transparent
        Me.imglstTool.Images.SetKeyName(0, "add.ico")
        Me.imglstTool.Images.SetKeyName(1, "modify.ico")
        Me.imglstTool.Images.SetKeyName(2, "delete.ico")
        Me.imglstTool.Images.SetKeyName(3, "search.ico")
        Me.imglstTool.Images.SetKeyName(4, "view.ico")
        Me.imglstTool.Images.SetKeyName(5, "save.ico")
        '
        'wndStatusBar
        '
        Me.wndStatusBar.Location = New System.Drawing.Point(0, 547)
        Me.wndStatusBar.Name = "wndStatusBar"
        Me.wndStatusBar.Size = New System.Drawing.Size(672, 22)
        Me.wndStatusBar.TabIndex = 3
        Me.wndStatusBar.Text = "StatusBar1"
        '
        'panLeft
        '
        Me.panLeft.Controls.Add(Me.treeContents)
        Me.panLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.panLeft.Location = New System.Drawing.Point(0, 52)
        Me.panLeft.Name = "panLeft"
        Me.panLeft.Size = New System.Drawing.Size(200, 495)
        Me.panLeft.TabIndex = 4
        '
        'treeContents
        '
        Me.treeContents.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treeContents.ImageList = Me.imglstTree
        Me.treeContents.Location = New System.Drawing.Point(0, 0)
        Me.treeContents.Name = "treeContents"
        Me.treeContents.Size = New System.Drawing.Size(200, 495)
        Me.treeContents.TabIndex = 0
        '
        'wndSplitter
        '
        Me.wndSplitter.Location = New System.Drawing.Point(200, 52)
        Me.wndSplitter.Name = "wndSplitter"
        Me.wndSplitter.Size = New System.Drawing.Size(3, 495)
        Me.wndSplitter.TabIndex = 5
        Me.wndSplitter.TabStop = False
        '
        'panRight
        '
        Me.panRight.Controls.Add(Me.rtxtNote)
        Me.panRight.Dock = System.Windows.Forms.DockStyle.Top
        Me.panRight.Location = New System.Drawing.Point(203, 52)
        Me.panRight.Name = "panRight"
        Me.panRight.Size = New System.Drawing.Size(469, 286)
        Me.panRight.TabIndex = 6
        '
        'rtxtNote
        '
        Me.rtxtNote.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtxtNote.Location = New System.Drawing.Point(0, 0)
        Me.rtxtNote.Name = "rtxtNote"
        Me.rtxtNote.Size = New System.Drawing.Size(469, 286)
        Me.rtxtNote.TabIndex = 0
        Me.rtxtNote.Text = ""
        '
        'wndSplitter2
        '
        Me.wndSplitter2.Dock = System.Windows.Forms.DockStyle.Top
        Me.wndSplitter2.Location = New System.Drawing.Point(203, 338)
        Me.wndSplitter2.Name = "wndSplitter2"
        Me.wndSplitter2.Size = New System.Drawing.Size(469, 3)
        Me.wndSplitter2.TabIndex = 7
        Me.wndSplitter2.TabStop = False
        '
        'panBottom
        '
        Me.panBottom.Controls.Add(Me.panSearch)
        Me.panBottom.Controls.Add(Me.panBottomTitle)
        Me.panBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panBottom.Location = New System.Drawing.Point(203, 341)
        Me.panBottom.Name = "panBottom"
        Me.panBottom.Size = New System.Drawing.Size(469, 206)
        Me.panBottom.TabIndex = 8
        '
        'panSearch
        '
        Me.panSearch.Controls.Add(Me.lvResult)
        Me.panSearch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panSearch.Location = New System.Drawing.Point(0, 20)
        Me.panSearch.Name = "panSearch"
        Me.panSearch.Size = New System.Drawing.Size(469, 186)
        Me.panSearch.TabIndex = 1
        '
        'lvResult
        '
        Me.lvResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvResult.Location = New System.Drawing.Point(0, 0)
        Me.lvResult.Name = "lvResult"
        Me.lvResult.Size = New System.Drawing.Size(469, 186)
        Me.lvResult.TabIndex = 0
        Me.lvResult.UseCompatibleStateImageBehavior = False
        '
        'panBottomTitle
        '
        Me.panBottomTitle.Controls.Add(Me.picResultClose)
        Me.panBottomTitle.Controls.Add(Me.lblResult)
        Me.panBottomTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.panBottomTitle.Location = New System.Drawing.Point(0, 0)
        Me.panBottomTitle.Name = "panBottomTitle"
        Me.panBottomTitle.Size = New System.Drawing.Size(469, 20)
        Me.panBottomTitle.TabIndex = 0
        '
        'picResultClose
        '
        Me.picResultClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.picResultClose.Image = CType(resources.GetObject("picResultClose.Image"), System.Drawing.Image)
        Me.picResultClose.Location = New System.Drawing.Point(453, 0)
        Me.picResultClose.Name = "picResultClose"
        Me.picResultClose.Size = New System.Drawing.Size(16, 20)
        Me.picResultClose.TabIndex = 1
        Me.picResultClose.TabStop = False
        '
        'lblResult
        '
        Me.lblResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblResult.Location = New System.Drawing.Point(0, 0)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Size = New System.Drawing.Size(469, 20)
        Me.lblResult.TabIndex = 0
        Me.lblResult.Text = "Result"
        '
        'imglstTree
        '
        Me.imglstTree.ImageStream = CType(resources.GetObject("imglstTree.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglstTree.TransparentColor = System.Drawing.Color.Transparent
        Me.imglstTree.Images.SetKeyName(0, "book1.bmp")
        Me.imglstTree.Images.SetKeyName(1, "item.bmp")
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FontToolStripMenuItem, Me.SelectionBackColorToolStripMenuItem, Me.ForeColorToolStripMenuItem, Me.AlignmentToolStripMenuItem, Me.ToolStripSeparator2, Me.CopyToolStripMenuItem, Me.CutToolStripMenuItem, Me.PasteToolStripMenuItem, Me.ToolStripSeparator3, Me.SelectAllToolStripMenuItem, Me.ToolStripSeparator5, Me.FindToolStripMenuItem, Me.ToolStripSeparator4, Me.AddImageToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(186, 248)
        '
        'FontToolStripMenuItem
        '
        Me.FontToolStripMenuItem.Name = "FontToolStripMenuItem"
        Me.FontToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.FontToolStripMenuItem.Text = "Font"
        '
        'SelectionBackColorToolStripMenuItem
        '
        Me.SelectionBackColorToolStripMenuItem.Name = "SelectionBackColorToolStripMenuItem"
        Me.SelectionBackColorToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.SelectionBackColorToolStripMenuItem.Text = "Selection Back Color"
        '
        'ForeColorToolStripMenuItem
        '
        Me.ForeColorToolStripMenuItem.Name = "ForeColorToolStripMenuItem"
        Me.ForeColorToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.ForeColorToolStripMenuItem.Text = "Fore Color"
        '
        'AlignmentToolStripMenuItem
        '
        Me.AlignmentToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LeftToolStripMenuItem, Me.CenterToolStripMenuItem, Me.RightToolStripMenuItem})
        Me.AlignmentToolStripMenuItem.Name = "AlignmentToolStripMenuItem"
        Me.AlignmentToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.AlignmentToolStripMenuItem.Text = "Alignment"
        '
        'LeftToolStripMenuItem
        '
        Me.LeftToolStripMenuItem.Name = "LeftToolStripMenuItem"
        Me.LeftToolStripMenuItem.Size = New System.Drawing.Size(109, 22)
        Me.LeftToolStripMenuItem.Text = "Left"
        '
        'CenterToolStripMenuItem
        '
        Me.CenterToolStripMenuItem.Name = "CenterToolStripMenuItem"
        Me.CenterToolStripMenuItem.Size = New System.Drawing.Size(109, 22)
        Me.CenterToolStripMenuItem.Text = "Center"
        '
        'RightToolStripMenuItem
        '
        Me.RightToolStripMenuItem.Name = "RightToolStripMenuItem"
        Me.RightToolStripMenuItem.Size = New System.Drawing.Size(109, 22)
        Me.RightToolStripMenuItem.Text = "Right"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(182, 6)
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'CutToolStripMenuItem
        '
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        Me.CutToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.CutToolStripMenuItem.Text = "Cut"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.PasteToolStripMenuItem.Text = "Paste"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(182, 6)
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        Me.SelectAllToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.SelectAllToolStripMenuItem.Text = "Select All"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(182, 6)
        '
        'FindToolStripMenuItem
        '
        Me.FindToolStripMenuItem.Name = "FindToolStripMenuItem"
        Me.FindToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.FindToolStripMenuItem.Text = "Find"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(182, 6)
        '
        'AddImageToolStripMenuItem
        '
        Me.AddImageToolStripMenuItem.Name = "AddImageToolStripMenuItem"
        Me.AddImageToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.AddImageToolStripMenuItem.Text = "Add Image"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.팁추가ToolStripMenuItem})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(111, 26)
        '
        '팁추가ToolStripMenuItem
        '
        Me.팁추가ToolStripMenuItem.Name = "팁추가ToolStripMenuItem"
        Me.팁추가ToolStripMenuItem.Size = New System.Drawing.Size(110, 22)
        Me.팁추가ToolStripMenuItem.Text = "팁추가"
        '
        'ContextMenuStrip3
        '
        Me.ContextMenuStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.팁수정ToolStripMenuItem, Me.팁삭제ToolStripMenuItem})
        Me.ContextMenuStrip3.Name = "ContextMenuStrip3"
        Me.ContextMenuStrip3.Size = New System.Drawing.Size(111, 48)
        '
        '팁수정ToolStripMenuItem
        '
        Me.팁수정ToolStripMenuItem.Name = "팁수정ToolStripMenuItem"
        Me.팁수정ToolStripMenuItem.Size = New System.Drawing.Size(110, 22)
        Me.팁수정ToolStripMenuItem.Text = "팁수정"
        '
        '팁삭제ToolStripMenuItem
        '
        Me.팁삭제ToolStripMenuItem.Name = "팁삭제ToolStripMenuItem"
        Me.팁삭제ToolStripMenuItem.Size = New System.Drawing.Size(110, 22)
        Me.팁삭제ToolStripMenuItem.Text = "팁삭제"
        '
        'frmMain
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(672, 569)
        Me.Controls.Add(Me.panBottom)
        Me.Controls.Add(Me.wndSplitter2)
        Me.Controls.Add(Me.panRight)
        Me.Controls.Add(Me.wndSplitter)
        Me.Controls.Add(Me.panLeft)
        Me.Controls.Add(Me.wndStatusBar)
        Me.Controls.Add(Me.wndToolBar)
        Me.Controls.Add(Me.mnustrMain)
        Me.MainMenuStrip = Me.mnustrMain
        Me.Name = "frmMain"
        Me.Text = "TipNote"
        Me.mnustrMain.ResumeLayout(False)
        Me.mnustrMain.PerformLayout()
        Me.panLeft.ResumeLayout(False)
        Me.panRight.ResumeLayout(False)
        Me.panBottom.ResumeLayout(False)
        Me.panSearch.ResumeLayout(False)
        Me.panBottomTitle.ResumeLayout(False)
        CType(Me.picResultClose, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ContextMenuStrip3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mnustrMain As MenuStrip
    Friend WithEvents wndToolBar As ToolBar
    Friend WithEvents wndStatusBar As StatusBar
    Friend WithEvents panLeft As Panel
    Friend WithEvents treeContents As TreeView
    Friend WithEvents wndSplitter As Splitter
    Friend WithEvents panRight As Panel
    Friend WithEvents rtxtNote As RichTextBox
    Friend WithEvents wndSplitter2 As Splitter
    Friend WithEvents panBottom As Panel
    Friend WithEvents panSearch As Panel
    Friend WithEvents lvResult As ListView
    Friend WithEvents panBottomTitle As Panel
    Friend WithEvents lblResult As Label
    Friend WithEvents 파일ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents imglstTree As ImageList
    Friend WithEvents imglstTool As ImageList
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents FontDialog1 As FontDialog
    Friend WithEvents ColorDialog1 As ColorDialog
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
    Friend WithEvents ContextMenuStrip3 As ContextMenuStrip
    Friend WithEvents tlbAdd As ToolBarButton
    Friend WithEvents tlbUpdate As ToolBarButton
    Friend WithEvents tlbDelete As ToolBarButton
    Friend WithEvents tlbSearch As ToolBarButton
    Friend WithEvents tlbResultView As ToolBarButton
    Friend WithEvents tlbSep As ToolBarButton
    Friend WithEvents tlbSave As ToolBarButton
    Friend WithEvents picResultClose As PictureBox
    Friend WithEvents 편집ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 보기ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 검색ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 결과창ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FontToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SelectionBackColorToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ForeColorToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AlignmentToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LeftToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CenterToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RightToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents CopyToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CutToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents SelectAllToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents FindToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents AddImageToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ChangeFileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents tsmAddTip As ToolStripMenuItem
    Friend WithEvents tsmEditTip As ToolStripMenuItem
    Friend WithEvents tsmDeleteTip As ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents tsmSaveTip As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents 검색ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents tsmSearch As ToolStripMenuItem
    Friend WithEvents tsmResult As ToolStripMenuItem
    Friend WithEvents 팁추가ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 팁수정ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 팁삭제ToolStripMenuItem As ToolStripMenuItem


End Class
