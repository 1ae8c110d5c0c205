Imports System.Data.SqlClient
Public Class frmAdd
    ''' <summary>
    ''' Set through SetParent; frmAdd_Load and btnOK use it without a check, so it must be set
    ''' before the form loads or a NullReferenceException follows.
    ''' </summary>
    Private m_frmParent As frmMain
    ''' <summary>
    ''' Picks INSERT or UPDATE in btnOK and, after the commit, whether AddTreeItem or UpdateTreeItem
    ''' runs.
    ''' </summary>
    Private m_nMode As frmMain.FORM_MODE
    ''' <summary>
    ''' TF_SEQ of the tip being edited (FM_UPDATE) or added (FM_INSERT, from GetNextSeqNum).
    ''' </summary>
    Private m_strSeq As String

    Public Sub SetParent(frmParent As frmMain)
        m_frmParent = frmParent
    End Sub

    Public Sub SetMode(nMode As frmMain.FORM_MODE)
        m_nMode = nMode
    End Sub

    ''' <summary>
    ''' Only needed for FM_UPDATE, where the seq names the row to change; in FM_INSERT btnOK
    ''' overwrites m_strSeq with a new number.
    ''' </summary>
    Public Sub SetUpdateInfo(strGroup As String, strTitle As String, strSeq As String)
        cboGroup.Text = strGroup
        txtTitle.Text = strTitle
        m_strSeq = strSeq
    End Sub

    Private Sub frmAdd_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim strGroup As String = ""

        ''그룹 목록 (";"로 구분)
        m_frmParent.GetGroupNameList(strGroup)
        ' The empty check matters because "".Split gives one empty item, which would show as a
        ' blank group; "데이터베이스;화면" gives two items.
        If strGroup <> "" Then
            cboGroup.Items.AddRange(strGroup.Split(";"c))
        End If
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim strSQL As String
        Dim SqlTran As SqlTransaction = Nothing

        If cboGroup.Text = "" Or txtTitle.Text = "" Then
            MsgBox("그룹과 팁 제목을 입력하세요.", MsgBoxStyle.Information, "알림")
            Exit Sub
        End If

        If m_nMode = frmMain.FORM_MODE.FM_INSERT Then
            ' A new number is drawn on each OK click in insert mode, before and outside the
            ' transaction that follows.
            m_strSeq = m_frmParent.GetNextSeqNum()
            strSQL = "INSERT INTO tblTip (TF_SEQ, TF_GROUP, TF_TITLE) VALUES (@TF_SEQ, @TF_GROUP, @TF_TITLE)"
        Else
            strSQL = "UPDATE tblTip SET TF_GROUP = @TF_GROUP, TF_TITLE = @TF_TITLE WHERE TF_SEQ = @TF_SEQ"
        End If

        Try
            Dim command As New SqlCommand(strSQL, m_frmParent.m_sqlConn)
            command.Parameters.AddWithValue("@TF_SEQ", m_strSeq)
            command.Parameters.AddWithValue("@TF_GROUP", cboGroup.Text)
            command.Parameters.AddWithValue("@TF_TITLE", txtTitle.Text)

            ' Runs on frmMain's shared connection, which must already be open; the parameters are
            ' bound first and the transaction is attached just before execution.
            SqlTran = m_frmParent.m_sqlConn.BeginTransaction
            command.Transaction = SqlTran
            command.ExecuteNonQuery()
            SqlTran.Commit()
        Catch ex As SqlException
            ' On a SqlException the change is undone and the dialog stays open with its input, and
            ' the tree is left as it was.
            SqlTran.Rollback()
            MsgBox(ex.Message, MsgBoxStyle.Critical, "오류")
            Exit Sub
        End Try

        ' The tree is changed only after a commit, so it never shows a change the table lacks.
        If m_nMode = frmMain.FORM_MODE.FM_INSERT Then
            m_frmParent.AddTreeItem(m_strSeq, cboGroup.Text, txtTitle.Text, "")
        Else
            m_frmParent.UpdateTreeItem(cboGroup.Text, txtTitle.Text)
        End If
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
