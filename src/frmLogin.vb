Imports System.Data.SqlClient
Public Class frmLogin
    Private m_frmParent As frmMain
    ''' <summary>
    ''' Stays False until the query finds a matching row; FormClosing reads it to decide whether the
    ''' program goes on.
    ''' </summary>
    Private m_bLogin As Boolean

    Public Sub SetParent(frmParent As frmMain)
        m_frmParent = frmParent
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If txtID.Text = "" Or txtPassword.Text = "" Then
            MsgBox("아이디와 비밀번호를 입력하세요.", MsgBoxStyle.Information, "알림")
            Exit Sub
        End If

        ''frmMain의 m_sqlConn은 로그인 뒤에 열리므로 따로 연결한다.
        Try
            Using sqlConn As New SqlConnection(m_frmParent.GetConnectionStr)
                Dim command As New SqlCommand("SELECT UF_ID FROM tblUser WHERE UF_ID = @UF_ID AND UF_PASSWORD = @UF_PASSWORD", sqlConn)
                command.Parameters.AddWithValue("@UF_ID", txtID.Text)
                command.Parameters.AddWithValue("@UF_PASSWORD", txtPassword.Text)
                sqlConn.Open()
                ' ExecuteScalar gives Nothing when no row matches both ID and password, so any
                ' returned value counts as a login.
                m_bLogin = Not IsNothing(command.ExecuteScalar)
            End Using
        Catch ex As SqlException
            MsgBox(ex.Message, MsgBoxStyle.Critical, "오류")
            ' A connection or query error leaves m_bLogin False and the dialog open for another
            ' try.
            Exit Sub
        End Try

        If m_bLogin = True Then
            Me.Close()
        Else
            MsgBox("아이디 또는 비밀번호가 맞지 않습니다.", MsgBoxStyle.Information, "알림")
            ' Only the password is cleared, so the ID stays for the next attempt.
            txtPassword.Text = ""
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on every close, so Cancel and the window's close box go through the same check as a
    ''' successful login.
    ''' </summary>
    Private Sub frmLogin_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' frmMain_Load goes on after this dialog whatever it returns, so without a login the
        ' program ends here.
        If m_bLogin = False Then
            End
        End If
    End Sub
End Class
