Imports NUnit.Framework

Partial Public Class TipNoteTests
    ''' <summary>
    ''' Expects tips 1 and 2 under 데이터베이스 and tip 3 under 화면, with each node's Tag holding its
    ''' TF_SEQ as text, and group and tip nodes carrying different context menus.
    ''' </summary>
    <Test>
    Public Sub Start_FillsTreeFromTblTip_AndSelectingATipShowsItsNote()
        StartMain()

        Dim root As TreeNode = m_frm.treeContents.Nodes(0)
        Assert.That(root.Text, [Is].EqualTo("나만의 팁"))
        Assert.That(root.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text), [Is].EqualTo({"데이터베이스", "화면"}))
        Assert.That(root.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text & "=" & n.Tag), [Is].EqualTo({"인덱스 만들기=1", "조인 만들기=2"}))
        Assert.That(root.Nodes(1).Nodes(0).Text & "=" & root.Nodes(1).Nodes(0).Tag, [Is].EqualTo("분할 창=3"))
        Assert.That(root.Nodes(0).ContextMenuStrip, [Is].SameAs(m_frm.ContextMenuStrip2))
        Assert.That(TipNode("3").ContextMenuStrip, [Is].SameAs(m_frm.ContextMenuStrip3))
        Assert.That(m_frm.treeContents.ImageList, [Is].SameAs(m_frm.imglstTree))

        m_frm.treeContents.SelectedNode = TipNode("1")
        ' A tip shows its path in the status bar as group/title, while the root shows only its own
        ' text.
        Assert.That(m_frm.wndStatusBar.Text, [Is].EqualTo("데이터베이스/인덱스 만들기"))
        Assert.That(m_frm.rtxtNote.Text, Does.Contain("Stored note"))

        ' A tip without TF_FILE shows blank.rtf.
        m_frm.treeContents.SelectedNode = TipNode("2")
        Assert.That(m_frm.wndStatusBar.Text, [Is].EqualTo("데이터베이스/조인 만들기"))
        Assert.That(m_frm.rtxtNote.Text.Trim(), [Is].Empty)

        m_frm.treeContents.SelectedNode = m_frm.treeContents.Nodes(0)
        Assert.That(m_frm.wndStatusBar.Text, [Is].EqualTo("나만의 팁"))
    End Sub

    ''' <summary>
    ''' Two refused attempts, a wrong password and then an empty ID, each raise one 알림 box and leave
    ''' the dialog up; the third, correct attempt lets frmMain load its two tips.
    ''' </summary>
    <Test>
    Public Sub Login_WrongPasswordOrEmptyID_IsRefusedAndTheDialogStays()
        Answer("frmLogin", Sub(f As frmLogin)
                               Login(f, "admin", "9999")
                               Assert.That(f.Visible And f.txtPassword.Text = "", "wrong password: dialog stays, password cleared")
                               Login(f, "", "1234")
                               Assert.That(f.Visible, "empty ID: dialog stays")
                               ' While the login dialog is open the tree is still empty, so
                               ' frmMain fills it only after the login.
                               Assert.That(m_frm.treeContents.Nodes, [Is].Empty, "no tips behind the login")
                               Login(f, "admin", "1234")
                           End Sub)
        Answer("MessageBoxForm", DialogResult.OK)
        Answer("MessageBoxForm", DialogResult.OK)
        m_frm = New frmMain
        m_frm.Show()

        Assert.That(m_dialogs, [Is].EqualTo({"로그인", "알림", "알림"}))
        Assert.That(m_frm.treeContents.Nodes(0).Nodes, Has.Count.EqualTo(2))
    End Sub

    <Test>
    Public Sub Login_Cancel_EndsTheProgram()
        ' 취소 ends the whole process, so the program runs as its own process; Escape presses 취소.
        Assert.That(RunProgram("key Escape"), "the program ended")
    End Sub

    ''' <summary>
    ''' The server process is killed after the login check has passed, so the connection frmMain
    ''' opens next fails; its 오류 box comes before a 알림, and the main window ends closed.
    ''' </summary>
    <Test>
    Public Sub Start_DatabaseUnreachable_ShowsMessageAndEnds()
        Answer("frmLogin", Sub(f)
                               Login(f, "admin", "1234")
                               ' The login went through; the database goes away before InitDatabase.
                               m_standIn.Kill()
                               m_standIn.WaitForExit()
                               ' Clearing the pools drops the connection the login check gave
                               ' back, so the next open must reach the dead server instead of
                               ' reusing that connection.
                               SqlClient.SqlConnection.ClearAllPools()
                           End Sub)
        Answer("MessageBoxForm", DialogResult.OK)
        Answer("MessageBoxForm", DialogResult.OK)
        m_frm = New frmMain
        Try
            m_frm.Show()
            Assert.That(m_dialogs, [Is].EqualTo({"로그인", "오류", "알림"}))
            Assert.That(m_frm.IsDisposed Or Not m_frm.Visible, "the main window closed")
        Finally
            ' The server is restarted in Finally, so the tests after this one have a database even
            ' when an assertion fails.
            RunStandIn()
        End Try
    End Sub
End Class
