Imports NUnit.Framework

Partial Public Class TipNoteTests
    <Test>
    Public Sub Search_FillsTheResultList_AndOpeningAResultSelectsItsTip()
        StartMain()
        ' The answer is queued before the click because the search dialog is modal and only the
        ' timer, ticking inside its message loop, can fill it in; StartMain has already queued the
        ' login answer ahead of it.
        Answer("frmSearch", Sub(f As frmSearch)
                                f.txtKeyword.Text = "만들기"
                                f.btnOK.PerformClick()
                            End Sub)
        m_frm.tsmSearch.PerformClick()

        ' Seeded titles 인덱스 만들기 and 조인 만들기 contain the keyword and 분할 창 does not, so exactly tips
        ' 1 and 2 are listed, each with its group, title and sequence-number tag.
        Assert.That(m_frm.lvResult.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & "/" & i.SubItems(1).Text & "=" & i.Tag),
                    [Is].EqualTo({"데이터베이스/인덱스 만들기=1", "데이터베이스/조인 만들기=2"}))
        Assert.That(m_frm.panBottom.Visible And m_frm.결과창ToolStripMenuItem.Checked, "the result pane is shown")

        m_frm.lvResult.Items(0).Selected = True
        ' ItemActivate is raised through its protected method because setting Selected alone does
        ' not fire it.
        Raise(m_frm.lvResult, "OnItemActivate", EventArgs.Empty)
        Assert.That(m_frm.treeContents.SelectedNode, [Is].SameAs(TipNode("1")))
        ' Tip 1 is the only seeded tip with a stored note, so this text proves its note was
        ' loaded.
        Assert.That(m_frm.rtxtNote.Text, Does.Contain("Stored note"))
    End Sub

    <Test>
    Public Sub Search_EmptyKeywordIsRefused_AndNoMatchLeavesTheListEmpty()
        StartMain()
        Answer("frmSearch", Sub(f As frmSearch)
                                f.btnOK.PerformClick()
                                Assert.That(f.Visible, "the dialog stays")
                                f.txtKeyword.Text = "없는 제목"
                                f.btnOK.PerformClick()
                            End Sub)
        ' Exactly one message box shows across the two presses; its queued OK answer must be used,
        ' or TearDown fails.
        Answer("MessageBoxForm", DialogResult.OK)
        m_frm.검색ToolStripMenuItem.PerformClick()

        Assert.That(m_dialogs, [Is].EqualTo({"로그인", "검색", "알림"}))
        Assert.That(m_frm.lvResult.Items, [Is].Empty)
    End Sub
End Class
