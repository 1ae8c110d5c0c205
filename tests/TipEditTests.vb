Imports NUnit.Framework

Partial Public Class TipNoteTests
    <Test>
    Public Sub AddTip_IntoAnExistingGroupAndANewGroup()
        StartMain()
        Answer("frmAdd", Sub(f As frmAdd)
                             ' The combo holds the distinct seeded groups in seeded order.
                             Assert.That(f.cboGroup.Items.Cast(Of String), [Is].EqualTo({"데이터베이스", "화면"}))
                             f.cboGroup.Text = "화면"
                             f.txtTitle.Text = "도킹"
                             f.btnOK.PerformClick()
                         End Sub)
        m_frm.tsmAddTip.PerformClick()

        ' The new row gets TF_SEQ 4, one past the highest seeded sequence 3; Exec returns the
        ' first column of the first row.
        Assert.That(Exec("SELECT TF_GROUP || '/' || TF_TITLE FROM tblTip WHERE TF_SEQ = 4"), [Is].EqualTo("화면/도킹"))
        Dim tnNew As TreeNode = TipNode("4")
        Assert.That(tnNew.Parent.Text & "/" & tnNew.Text, [Is].EqualTo("화면/도킹"))
        Assert.That(m_frm.treeContents.SelectedNode, [Is].SameAs(tnNew))
        ' The new node must be given ContextMenuStrip3, not left without a context menu.
        Assert.That(tnNew.ContextMenuStrip, [Is].SameAs(m_frm.ContextMenuStrip3))

        ' A group's context menu, a group typed in
        AnswerAddTip("네트워크", "소켓")
        ' The group context menu item opens the same frmAdd, and a group name not in the list must
        ' still be accepted.
        m_frm.팁추가ToolStripMenuItem.PerformClick()

        Assert.That(Exec("SELECT TF_GROUP || '/' || TF_TITLE FROM tblTip WHERE TF_SEQ = 5"), [Is].EqualTo("네트워크/소켓"))
        ' 네트워크 is appended as the third group node, after 데이터베이스 and 화면, under the single root
        ' node.
        Assert.That(m_frm.treeContents.Nodes(0).Nodes(2).Text, [Is].EqualTo("네트워크"))
        Assert.That(TipNode("5").Parent, [Is].SameAs(m_frm.treeContents.Nodes(0).Nodes(2)))
        ' A new tip has no stored note, so the editor shows only blank text.
        Assert.That(m_frm.rtxtNote.Text.Trim(), [Is].Empty)
    End Sub

    <Test>
    Public Sub AddTip_IntoAnEmptyTable_IsNumberedOne()
        ' With no rows there is no highest sequence to add one to, so numbering must still start
        ' at 1.
        Exec("DELETE FROM tblTip")
        StartMain()
        AnswerAddTip("첫 그룹", "첫 팁")
        m_frm.tsmAddTip.PerformClick()

        Assert.That(Exec("SELECT TF_SEQ FROM tblTip"), [Is].EqualTo(1))
        Assert.That(TipNode("1").Text, [Is].EqualTo("첫 팁"))
    End Sub

    <Test>
    Public Sub AddTip_EmptyTitle_WritesNothing()
        StartMain()
        Answer("frmAdd", Sub(f As frmAdd)
                             f.cboGroup.Text = "화면"
                             f.btnOK.PerformClick()
                             ' An empty title is refused and the dialog stays open; Cancel then
                             ' closes it without writing.
                             Assert.That(f.Visible, "the dialog stays")
                             f.btnCancel.PerformClick()
                         End Sub)
        Answer("MessageBoxForm", DialogResult.OK)
        m_frm.tsmAddTip.PerformClick()

        ' The table still holds the three seeded rows, and group 화면 still has only its one tip.
        Assert.That(Exec("SELECT COUNT(*) FROM tblTip"), [Is].EqualTo(3))
        Assert.That(m_frm.treeContents.Nodes(0).Nodes(1).Nodes, Has.Count.EqualTo(1))
    End Sub

    <Test>
    Public Sub EditTip_ChangesItsRowAndNode()
        StartMain()
        ' The edit item acts on the selected tip, so the node is selected first and the dialog
        ' opens filled with that tip's group and title.
        m_frm.treeContents.SelectedNode = TipNode("3")
        Answer("frmAdd", Sub(f As frmAdd)
                             Assert.That(f.cboGroup.Text & "/" & f.txtTitle.Text, [Is].EqualTo("화면/분할 창"))
                             f.cboGroup.Text = "창"
                             f.txtTitle.Text = "분할 창 만들기"
                             f.btnOK.PerformClick()
                         End Sub)
        m_frm.팁수정ToolStripMenuItem.PerformClick()

        Assert.That(Exec("SELECT TF_GROUP || '/' || TF_TITLE FROM tblTip WHERE TF_SEQ = 3"), [Is].EqualTo("창/분할 창 만들기"))
        ' Changing the group moves the node under group 창 while it keeps tag 3.
        Assert.That(TipNode("3").Parent.Text & "/" & TipNode("3").Text, [Is].EqualTo("창/분할 창 만들기"))
    End Sub

    ''' <summary>Fills frmAdd with this group and title and presses 확인.</summary>
    Private Sub AnswerAddTip(strGroup As String, strTitle As String)
        ' Like every answer, this runs only when the timer finds a visible modal frmAdd at the
        ' head of the queue.
        Answer("frmAdd", Sub(f As frmAdd)
                             f.cboGroup.Text = strGroup
                             f.txtTitle.Text = strTitle
                             f.btnOK.PerformClick()
                         End Sub)
    End Sub
End Class
