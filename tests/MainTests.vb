Imports NUnit.Framework

Partial Public Class TipNoteTests
    ''' <summary>
    ''' Tip 1's row and node go and the selection moves to tip 2; deleting tip 3 then also removes
    ''' 화면 because its only tip is gone, which leaves one row.
    ''' </summary>
    <Test>
    Public Sub DeleteTip_AfterYes_RemovesRowAndNode_AndAnEmptiedGroup()
        StartMain()
        m_frm.treeContents.SelectedNode = TipNode("1")
        Answer("MessageBoxForm", DialogResult.Yes)
        ' Both the 팁삭제 menu item here and tsmDeleteTip below must reach the same deletion.
        m_frm.팁삭제ToolStripMenuItem.PerformClick()

        Assert.That(Exec("SELECT COUNT(*) FROM tblTip WHERE TF_SEQ = 1"), [Is].EqualTo(0))
        Assert.That(TipNode("1"), [Is].Null)
        ' The next tip is selected and its (blank) note shown.
        Assert.That(m_frm.treeContents.SelectedNode, [Is].SameAs(TipNode("2")))
        Assert.That(m_frm.rtxtNote.Text.Trim(), [Is].Empty)

        m_frm.treeContents.SelectedNode = TipNode("3")
        Answer("MessageBoxForm", DialogResult.Yes)
        m_frm.tsmDeleteTip.PerformClick()
        Assert.That(m_frm.treeContents.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text), [Is].EqualTo({"데이터베이스"}))
        Assert.That(Exec("SELECT COUNT(*) FROM tblTip"), [Is].EqualTo(1))
    End Sub

    ''' <summary>
    ''' Answering No changes nothing, and with a group selected only a 알림 box appears; both boxes
    ''' carry the title 알림, and the table keeps all three rows.
    ''' </summary>
    <Test>
    Public Sub DeleteTip_AfterNoOrWithAGroupSelected_ChangesNothing()
        StartMain()
        m_frm.treeContents.SelectedNode = TipNode("2")
        Answer("MessageBoxForm", DialogResult.No)
        m_frm.tsmDeleteTip.PerformClick()
        m_frm.treeContents.SelectedNode = m_frm.treeContents.Nodes(0).Nodes(0)
        Answer("MessageBoxForm", DialogResult.OK)
        m_frm.tsmDeleteTip.PerformClick()

        Assert.That(m_dialogs, [Is].EqualTo({"로그인", "알림", "알림"}))
        Assert.That(Exec("SELECT COUNT(*) FROM tblTip"), [Is].EqualTo(3))
        Assert.That(TipNode("2"), [Is].Not.Null)
    End Sub

    ''' <summary>
    ''' Selecting tip 1 and then tip 2 reloads the note, so the equality checks the text that came
    ''' back rather than what was left in the box.
    ''' </summary>
    <Test>
    Public Sub SaveNote_StoresItInTfFile_AndIsRefusedWithoutATip()
        StartMain()
        Dim strNote As String = New String("x"c, 9000)
        m_frm.treeContents.SelectedNode = TipNode("2")
        m_frm.rtxtNote.Text = strNote
        m_frm.tsmSaveTip.PerformClick()

        m_frm.treeContents.SelectedNode = TipNode("1")
        m_frm.treeContents.SelectedNode = TipNode("2")
        Assert.That(m_frm.rtxtNote.Text.Trim(), [Is].EqualTo(strNote))
        ' A stored length above 9000 shows the long note was not cut short on its way in.
        Assert.That(Exec("SELECT LENGTH(TF_FILE) FROM tblTip WHERE TF_SEQ = 2"), [Is].GreaterThan(9000))

        m_frm.treeContents.SelectedNode = m_frm.treeContents.Nodes(0).Nodes(0)
        Answer("MessageBoxForm", DialogResult.OK)
        m_frm.tsmSaveTip.PerformClick()
        ' With a group selected, saving is refused with a single 알림 box.
        Assert.That(m_dialogs, [Is].EqualTo({"로그인", "알림"}))
    End Sub

    ''' <summary>
    ''' Each toolbar button is raised by its position: the add dialog is cancelled, the update
    ''' dialog shows tip 2's title, delete is answered No, search is cancelled, the result pane
    ''' opens and save stores tip 2's note.
    ''' </summary>
    <Test>
    Public Sub ToolbarButtons_ReachTheirHandlersByIndex()
        StartMain()
        Dim strEdited As String = Nothing
        m_frm.treeContents.SelectedNode = TipNode("2")
        Answer("frmAdd", Sub(f As frmAdd) f.btnCancel.PerformClick())
        Answer("frmAdd", Sub(f As frmAdd)
                             strEdited = f.txtTitle.Text
                             f.btnCancel.PerformClick()
                         End Sub)
        Answer("MessageBoxForm", DialogResult.No)
        Answer("frmSearch", Sub(f As frmSearch) f.btnCancel.PerformClick())
        For Each button As ToolBarButton In m_frm.wndToolBar.Buttons
            Raise(m_frm.wndToolBar, "OnButtonClick", New ToolBarButtonClickEventArgs(button))
        Next

        ' add, update, delete, search, result, separator, save
        Assert.That(m_dialogs, [Is].EqualTo({"로그인", "팁 정보", "팁 정보", "알림", "검색"}))
        Assert.That(strEdited, [Is].EqualTo("조인 만들기"))
        Assert.That(m_frm.panBottom.Visible)
        ' Tip 2 had no TF_FILE at the start, so a non-NULL value proves the save button wrote it.
        Assert.That(Exec("SELECT COUNT(*) FROM tblTip WHERE TF_SEQ = 2 AND TF_FILE IS NOT NULL"), [Is].EqualTo(1))
    End Sub

    ''' <summary>
    ''' The menu item, tsmResult and the close picture all toggle one state, and AssertResultPane
    ''' checks that the panel, the splitter and the check mark move together.
    ''' </summary>
    <Test>
    Public Sub ResultPane_TogglesFromTheMenusAndTheClosePicture()
        StartMain()
        AssertResultPane(False)
        m_frm.결과창ToolStripMenuItem.PerformClick()
        AssertResultPane(True)
        m_frm.tsmResult.PerformClick()
        AssertResultPane(False)
        m_frm.tsmResult.PerformClick()
        AssertResultPane(True)
        Raise(m_frm.picResultClose, "OnClick", EventArgs.Empty)
        AssertResultPane(False)
        m_frm.결과창ToolStripMenuItem.PerformClick()
        AssertResultPane(True)
    End Sub

    Private Sub AssertResultPane(bShown As Boolean)
        Assert.That({m_frm.panBottom.Visible, m_frm.wndSplitter2.Visible, m_frm.결과창ToolStripMenuItem.Checked}, [Is].EqualTo({bShown, bShown, bShown}))
        ' panRight fills the space while the pane is hidden and docks to the top when the pane
        ' shows.
        Assert.That(m_frm.panRight.Dock, [Is].EqualTo(If(bShown, DockStyle.Top, DockStyle.Fill)))
    End Sub

    <Test>
    Public Sub Exit_EndsTheProgram()
        ' Application.Exit ends the whole process, so the program runs as its own process: it logs
        ' in, then 파일 is clicked and its last item, 종료, chosen by keys (its place depends on the font).
        Assert.That(RunProgram("type admin; xdotool key Tab type 1234; xdotool key Return; xdotool search --sync --onlyvisible --name '^TipNote$' sleep 2 mousemove --window %1 30 12 click 1 sleep 1 key Up sleep 1 key Return"), "the program ended")
    End Sub
End Class
