Imports System.Data.SqlClient
Imports System.Reflection
Imports NUnit.Framework

''' <summary>
''' Drives the real frmMain against the SQL Server stand-in of stubs/, which this fixture starts on
''' a new database made from src/TipDB.sql. Modal dialogs are answered from a queue by a timer
''' that ticks inside their message loops.
''' </summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Partial Public Class TipNoteTests
    Private Shared ReadOnly m_strRoot As String = IO.Path.GetFullPath(IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "..", "..", "..", ".."))
    Private Shared ReadOnly m_strDbFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "tipnote-tests.sqlite")
    Private m_standIn As Process
    Private m_frm As frmMain
    Private m_answers As New Queue(Of KeyValuePair(Of String, Action(Of Form)))
    ''' <summary>Captions of the dialogs answered, in order.</summary>
    Private m_dialogs As New List(Of String)
    Private m_frmSeen As Form
    Private m_nWaited As Integer
    Private m_failure As Exception
    Private WithEvents m_timer As New Timer With {.Interval = 50}

    <OneTimeSetUp>
    Public Sub StartStandIn()
        IO.File.Delete(m_strDbFile)
        ' The program reads blank.rtf beside the process that runs it.
        IO.File.Copy(IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "blank.rtf"), IO.Path.Combine(Application.StartupPath, "blank.rtf"), True)
        RunStandIn()
    End Sub

    Private Sub RunStandIn()
        Dim strStandIn As String = IO.Path.Combine(m_strRoot, "stubs", "bin", "Debug", "net48", "SqlServerStandIn.exe")
        Dim strSchema As String = IO.Path.Combine(m_strRoot, "src", "TipDB.sql")
        m_standIn = Process.Start(New ProcessStartInfo("mono", String.Format("""{0}"" 14330 ""{1}"" tipuser tippass ""{2}""", strStandIn, m_strDbFile, strSchema)) With {.UseShellExecute = False})
        For i As Integer = 1 To 100
            Try
                Using client As New Net.Sockets.TcpClient("127.0.0.1", 14330)
                End Using
                ' A pool that failed to connect refuses new connections for a while.
                SqlConnection.ClearAllPools()
                Return
            Catch ex As Net.Sockets.SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
    End Sub

    <OneTimeTearDown>
    Public Sub StopStandIn()
        m_standIn.Kill()
    End Sub

    ''' <summary>Three tips in two groups; tip 1 has a stored note, the others none.</summary>
    <SetUp>
    Public Sub SeedTips()
        Exec("DELETE FROM tblTip")
        Exec("DELETE FROM tblUser")
        Exec("INSERT INTO tblUser (UF_ID, UF_PASSWORD) VALUES ('admin', '1234')")
        Exec("INSERT INTO tblTip (TF_SEQ, TF_GROUP, TF_TITLE, TF_FILE) VALUES (1, '데이터베이스', '인덱스 만들기', @TF_FILE)",
             New SqlParameter("@TF_FILE", Text.Encoding.ASCII.GetBytes("{\rtf1\ansi Stored note\par}")))
        Exec("INSERT INTO tblTip (TF_SEQ, TF_GROUP, TF_TITLE) VALUES (2, '데이터베이스', '조인 만들기')")
        Exec("INSERT INTO tblTip (TF_SEQ, TF_GROUP, TF_TITLE) VALUES (3, '화면', '분할 창')")
        m_answers.Clear()
        m_dialogs.Clear()
        m_failure = Nothing
        m_timer.Start()
    End Sub

    <TearDown>
    Public Sub CloseMain()
        m_timer.Stop()
        If Not m_frm Is Nothing AndAlso Not m_frm.IsDisposed Then m_frm.Close()
        m_frm = Nothing
        If Not m_failure Is Nothing Then Throw m_failure
        Assert.That(m_answers, Has.Count.EqualTo(0), "a dialog that was expected did not show")
    End Sub

    Private Function Exec(strSQL As String, ParamArray sqlParams As SqlParameter()) As Object
        Using conn As New SqlConnection(Configuration.ConfigurationManager.ConnectionStrings("TipDB").ConnectionString)
            Dim command As New SqlCommand(strSQL, conn)
            command.Parameters.AddRange(sqlParams)
            conn.Open()
            Return command.ExecuteScalar()
        End Using
    End Function

    ''' <summary>Answers the next dialog of this type name (MessageBoxForm for MsgBox).</summary>
    Private Sub Answer(strType As String, action As Action(Of Form))
        m_answers.Enqueue(New KeyValuePair(Of String, Action(Of Form))(strType, action))
    End Sub

    Private Sub Answer(strType As String, result As DialogResult)
        Answer(strType, Sub(f) f.DialogResult = result)
    End Sub

    Private Sub m_timer_Tick(sender As Object, e As EventArgs) Handles m_timer.Tick
        Dim frmFound As Form = Nothing
        For Each f As Form In Application.OpenForms
            If f.Visible AndAlso f.Modal Then frmFound = f
        Next
        ' A dialog is answered a while after it is first seen, when its Load (which may pump
        ' messages) is over.
        If Not frmFound Is m_frmSeen Then
            m_frmSeen = frmFound
            m_nWaited = 0
            Return
        End If
        If frmFound Is Nothing Then Return
        If m_nWaited > 3 AndAlso m_answers.Count > 0 AndAlso m_answers.Peek().Key = frmFound.GetType().Name Then
            m_dialogs.Add(frmFound.Text)
            ' Mono does not tick a timer again while its Tick runs, so a new timer watches the
            ' dialogs that this answer opens.
            m_timer.Stop()
            m_timer = New Timer With {.Interval = 50}
            m_timer.Start()
            Try
                m_answers.Dequeue().Value.Invoke(frmFound)
            Catch ex As Exception
                ' Thrown through the dialog's message loop it would end the run; TearDown reports it.
                m_failure = ex
            End Try
        Else
            m_nWaited += 1
            If m_nWaited > 200 Then
                m_dialogs.Add("unexpected " & frmFound.GetType().Name & " " & frmFound.Text)
                frmFound.DialogResult = DialogResult.Cancel
            End If
        End If
    End Sub

    ''' <summary>Shows frmMain as the program does; its Load shows the login, answered here.</summary>
    Private Function StartMain() As frmMain
        Answer("frmLogin", Sub(f) Login(f, "admin", "1234"))
        m_frm = New frmMain
        m_frm.Show()
        Return m_frm
    End Function

    Private Sub Login(f As frmLogin, strID As String, strPassword As String)
        f.txtID.Text = strID
        f.txtPassword.Text = strPassword
        f.btnOK.PerformClick()
    End Sub

    ''' <summary>
    ''' Runs TipNote.exe as its own process on its own display; the xdotool commands start with the
    ''' first window focused. True when the program ended by itself, with exit code 0.
    ''' </summary>
    Private Function RunProgram(strXdotool As String) As Boolean
        Dim info As New ProcessStartInfo("xvfb-run", "-a sh -c ""mono TipNote.exe & xdotool search --sync --onlyvisible --name . sleep 1 windowfocus --sync %1 " & strXdotool & "; wait $!""")
        info.UseShellExecute = False
        info.WorkingDirectory = TestContext.CurrentContext.TestDirectory
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        Dim program As Process = Process.Start(info)
        Return program.WaitForExit(60000) AndAlso program.ExitCode = 0
    End Function

    ''' <summary>Presses a button of a dialog by its text (OK, Open, ...).</summary>
    Private Sub Press(f As Form, strButton As String)
        f.Controls.OfType(Of Button).First(Function(b) b.Text = strButton).PerformClick()
    End Sub

    ''' <summary>Raises a control's event through its protected On... method.</summary>
    Private Sub Raise(target As Object, strMethod As String, e As EventArgs)
        target.GetType().GetMethod(strMethod, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, New Object() {e})
    End Sub

    Private Function TipNode(strSeq As String) As TreeNode
        For Each group As TreeNode In m_frm.treeContents.Nodes(0).Nodes
            For Each tip As TreeNode In group.Nodes
                If tip.Tag = strSeq Then Return tip
            Next
        Next
        Return Nothing
    End Function
End Class
