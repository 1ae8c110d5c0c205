Imports System.Data.SqlClient
Public Class frmSearch
    Private m_frmParent As frmMain

    Public Sub SetParent(frmParent As frmMain)
        m_frmParent = frmParent
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If txtKeyword.Text = "" Then
            MsgBox("검색할 팁 제목을 입력하세요.", MsgBoxStyle.Information, "알림")
            Exit Sub
        End If

        ' The keyword is wrapped in % for a contains match, so 만들기 finds both 인덱스 만들기 and 조인 만들기;
        ' a % or _ typed into it also acts as a wildcard.
        m_frmParent.GetSearchResult("SELECT TF_SEQ, TF_TITLE, TF_GROUP FROM tblTip WHERE TF_TITLE LIKE @TF_TITLE", New SqlParameter("@TF_TITLE", "%" & txtKeyword.Text & "%"))

        ' The pane is shown through its own toggle, which keeps flag, pane and menu check in step.
        If m_frmParent.결과창ToolStripMenuItem.Checked = False Then
            m_frmParent.결과창ToolStripMenuItem.PerformClick()
        End If
        ' The dialog closes only after the results are loaded and the pane is shown.
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
