' Main window of a tip notebook stored in the SQL Server table tblTip. On load it opens one shared
' connection and reads every row. From those rows it builds a three-level tree: a root node, group
' nodes, and tip items whose Tag holds the TF_SEQ key. Selecting a tip, activating a search result
' or deleting a tip fetches that row's TF_FILE bytes with GetTipNote, writes them to a file
' through BinaryToFile and loads that file into the rich text box. Saving goes the other way,
' through a temp file and an UPDATE. Search results fill a list view through GetSearchResult and
' AddListItem, and FindItem walks the tree in preorder to match the tree selection to the chosen
' result.
Imports System.Data.SqlClient
Public Class frmMain
    ''' <summary>
    ''' One connection, opened in InitDatabase and closed in the Closing handler, is reused by every
    ''' query, update and delete. Each reader is closed before the next command runs, because a
    ''' connection without multiple active result sets allows only one open reader. It is public so
    ''' code outside the form can issue commands on it.
    ''' </summary>
    Public m_sqlConn As SqlConnection

    ''' <summary>
    ''' Holds whether the bottom result pane is shown. ShowResultList only changes the controls, so
    ''' every toggle handler sets this flag next to its ShowResultList call to keep the two in step.
    ''' </summary>
    Private m_bResultShow As Boolean
    ''' <summary>
    ''' Keeps the last picture loaded by the Add Image menu, which is the one placed on the
    ''' clipboard.
    ''' </summary>
    Private img As System.Drawing.Image
    ''' <summary>
    ''' The values 0 and 1 are also the image-list indices given to nodes. The code tells tip items
    ''' from the root and group nodes only by comparing ImageIndex or SelectedImageIndex with
    ''' TI_ITEM.
    ''' </summary>
    Public Enum TREE_IMAGE
        TI_PARENT
        TI_ITEM
    End Enum
    ''' <summary>
    ''' Each value is a button position on wndToolBar. TS_SEP keeps index 5 for the separator so
    ''' that TS_SAVE lines up with index 6. Reordering the toolbar buttons means reordering this
    ''' enum as well.
    ''' </summary>
    Public Enum TOOL_SEQUENCE
        TS_NEW
        TS_UPDATE
        TS_DELETE
        TS_SEARCH
        TS_RESULT
        TS_SEP
        TS_SAVE
    End Enum

    ''' <summary>
    ''' Passed to the add/edit dialog through SetMode to choose between inserting a new tip and
    ''' changing the selected one.
    ''' </summary>
    Public Enum FORM_MODE
        FM_INSERT
        FM_UPDATE
    End Enum

    ''' <summary>
    ''' The login dialog is modal, so none of the setup below runs until it closes. InitTree must
    ''' run before InitDatabase, because SetTreeNode adds groups under Nodes(0), the root that
    ''' InitTree creates.
    ''' </summary>
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim frmLog As New frmLogin
        frmLog.SetParent(Me)
        frmLog.ShowDialog(Me)

        ShowResultList(False)

        InitTree()
        InitList()
        InitRichText()

        ' A False result means a SqlException was raised while opening the connection or reading
        ' the rows; a message is shown and the form closes without attaching menus.
        If InitDatabase() = False Then
            MsgBox("데이터베이스에 연결 실패하여 프로그램을 종료합니다.", MsgBoxStyle.Information, "알림")
            Me.Close()
            Exit Sub
        End If

        ' Runs only after the tree is filled, because it attaches menus to nodes that already
        ' exist.
        tvContextMenuStrip()

    End Sub

    Private Sub frmMain_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        m_sqlConn.Close()
    End Sub

    ''' <summary>
    ''' Clicking the root shows its text in the status bar, clicking a group node does nothing, and
    ''' clicking a tip item shows "group/title" and loads that tip's note.
    ''' </summary>
    Private Sub treeContents_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles treeContents.AfterSelect
        Dim nImageIndex As Integer

        ''최상위 노드 클릭시 처리 않함(그룹이나 팁정보 아님)
        If Not e.Node Is treeContents.Nodes(0) Then
            nImageIndex = e.Node.ImageIndex
            If nImageIndex = TREE_IMAGE.TI_ITEM Then
                ''선택한 아이템의 상태줄 설정
                Dim tnItem As TreeNode

                tnItem = treeContents.SelectedNode
                ''선택한 팁정보..
                wndStatusBar.Text = GetStatusText(tnItem)
                ''팁 내용을 오른쪽에 설정의 Rich textbox에 ''
                Dim strSeq As String
                ' SetTreeNode and AddTreeItem store the TF_SEQ value of the row in the Tag of each
                ' item node.
                strSeq = tnItem.Tag  ''select된 item의 tag에 저장된 값 = 팁정보 No
                ''DB에서 팁정보 파일을 읽어서 Rich edit에 설정한다 ''
                Dim tempFileName As String

                ' GetTipNote returns Nothing for a missing row, a NULL TF_FILE or a SqlException.
                ' BinaryToFile then returns the path of blank.rtf, so the box shows an empty note.
                ' For example, a tip with TF_FILE NULL loads blank.rtf.
                tempFileName = BinaryToFile(GetTipNote(strSeq))
                rtxtNote.LoadFile(tempFileName)    ''파일에서 rtx box에 load
            End If
        Else
            ''상태줄에 처리할 메세지 ''
            wndStatusBar.Text = e.Node.Text
        End If

    End Sub

    ''' <summary>
    ''' Raised on two clicks, as set by Activation = TwoClick in InitList.
    ''' </summary>
    Private Sub lvResult_ItemActivate(sender As Object, e As EventArgs) Handles lvResult.ItemActivate
        '' Tree Control에서
        '' Result List에서 선택한 아이템에 해당하는 노드를 찾아서 선택한다.

        Dim nSelected As Integer
        Dim strSeq As String
        Dim strTitle As String
        ' A value of -1 means no row is selected.
        nSelected = GetSelectedItem()
        If nSelected < 0 Then
            '' 선택된 아이템이 없다.
            Exit Sub
        End If

        ' AddListItem stores TF_SEQ in the item's Tag. SubItems(0) holds the group text, so
        ' SubItems(1) is the title column.
        strSeq = lvResult.Items.Item(nSelected).Tag     '' 팁정보 NO
        strTitle = lvResult.Items.Item(nSelected).SubItems(1).Text       '' 팁제목 (sub item(1)이 제목이다)
        '' Tree Item 찾기
        Dim tnFind As TreeNode

        ' Setting SelectedNode to a different node raises AfterSelect, which already loads the
        ' note, so the same note may load twice. If no node carries this sequence, the tree
        ' selection stays unchanged, but the note below is still loaded.
        tnFind = FindItem(strSeq)
        If Not tnFind Is Nothing Then
            ''찾았다면 선택 설정..
            treeContents.SelectedNode = tnFind
        End If

        ''Rich edit에 팁정보 My Memo 표시
        Dim tempFileName As String

        tempFileName = BinaryToFile(GetTipNote(strSeq))
        rtxtNote.LoadFile(tempFileName)  ''파일에서 rtx box에 load

    End Sub

    Private Sub wndToolBar_ButtonClick(sender As Object, e As ToolBarButtonClickEventArgs) Handles wndToolBar.ButtonClick
        Dim nSeq As Integer
        ' The clicked button's index is matched against TOOL_SEQUENCE. The separator's index 5
        ' matches no case, so clicking it does nothing. None of the called handlers read sender or
        ' e.
        nSeq = wndToolBar.Buttons.IndexOf(e.Button)

        Select Case nSeq
            Case TOOL_SEQUENCE.TS_NEW                 '' 팁 추가
                tsmAddTip_Click(sender, e)

            Case TOOL_SEQUENCE.TS_UPDATE                 ''팁 수정

                tsmEditTip_Click(sender, e)

            Case TOOL_SEQUENCE.TS_DELETE                 ''팁 삭제

                tsmDeleteTip_Click(sender, e)

            Case TOOL_SEQUENCE.TS_SEARCH                 ''찾기

                tsmSearch_Click(sender, e)

            Case TOOL_SEQUENCE.TS_RESULT                 '' 찾기 결과

                tsmResult_Click(sender, e)

            Case TOOL_SEQUENCE.TS_SAVE                '' 저장

                tsmSaveTip_Click(sender, e)


        End Select


    End Sub

    ''' <summary>
    ''' Hides the pane and clears the flag, so the next toggle from the menu or toolbar shows the
    ''' pane again.
    ''' </summary>
    Private Sub picResultClose_Click(sender As Object, e As EventArgs) Handles picResultClose.Click
        ShowResultList(False)
        m_bResultShow = False
    End Sub

    Private Sub picResultClose_MouseEnter(sender As Object, e As EventArgs) Handles picResultClose.MouseEnter
        ' The border is drawn only while the pointer is over the picture; MouseLeave removes it.
        picResultClose.BorderStyle = BorderStyle.FixedSingle
    End Sub

    Private Sub picResultClose_MouseLeave(sender As Object, e As EventArgs) Handles picResultClose.MouseLeave
        picResultClose.BorderStyle = BorderStyle.None
    End Sub

    ''' <summary>
    ''' Creates and opens the shared connection, then fills the tree from every tblTip row. On
    ''' success the connection is left open for the life of the form. Only SqlException is caught
    ''' and turned into False; other exceptions reach the Load handler.
    ''' </summary>
    Private Function InitDatabase() As Boolean
        Try
            m_sqlConn = New SqlConnection(GetConnectionStr)
            Dim command As New SqlCommand("SELECT * FROM tblTip", m_sqlConn)
            Dim sqlDR As SqlDataReader

            m_sqlConn.Open()
            '' sql db로 부터 tree contents 채우기
            sqlDR = command.ExecuteReader
            SetTreeNode(sqlDR)
            sqlDR.Close()

        Catch ex As SqlException
            MsgBox(ex.Message, MsgBoxStyle.Critical, "오류")
            Return False
        End Try

        Return True
    End Function
    ''' <summary>
    ''' Gives each group node ContextMenuStrip2 and each tip item ContextMenuStrip3, and leaves the
    ''' root alone. Nodes created after a run get no menu until this runs again, which is why the
    ''' add and delete handlers call it at their end.
    ''' </summary>
    Private Sub tvContextMenuStrip()

        For Each tnGroup As TreeNode In treeContents.Nodes(0).Nodes

            tnGroup.ContextMenuStrip = ContextMenuStrip2

            For Each tnItem As TreeNode In tnGroup.Nodes
                tnItem.ContextMenuStrip = ContextMenuStrip3
            Next

        Next

    End Sub

    Public Function GetConnectionStr() As String
        Dim strConnection As String
        ' Reads the "TipDB" entry from the application configuration's connectionStrings section.
        strConnection = Configuration.ConfigurationManager.ConnectionStrings("TipDB").ConnectionString

        Return strConnection
    End Function

    ''' <summary>
    ''' Leaves exactly one root node. Every other method treats Nodes(0) as that root and its direct
    ''' children as the groups.
    ''' </summary>
    Private Sub InitTree()
        treeContents.Nodes.Clear()
        treeContents.ShowRootLines = True
        treeContents.HideSelection = False  ''focus를 잃어도 selection이 유지되도록..
        treeContents.Nodes.Add(New TreeNode("나만의 팁", TREE_IMAGE.TI_PARENT, TREE_IMAGE.TI_PARENT))
        ''상태줄에 표시
        wndStatusBar.Text = treeContents.Nodes.Item(0).Text ''나만의 팁
    End Sub

    ''' <summary>
    ''' For each row, finds the group by its text under the root, creates the group if it is
    ''' missing, and adds an item whose Tag is TF_SEQ. For example, rows (1,"A"), (2,"B"), (3,"A")
    ''' give group A holding items 1 and 3 and group B holding item 2. Groups appear in the order
    ''' the reader returns rows, and the query has no ORDER BY.
    ''' </summary>
    Private Sub SetTreeNode(sqlDR As SqlDataReader)
        Dim strSeq As String
        Dim strGroup As String
        Dim strTitle As String

        Dim tnParent As TreeNode
        Dim tnItem As TreeNode

        Do While sqlDR.Read
            ' Each column value is converted to String on assignment. Converting a DBNull to
            ' String throws, so a NULL in any of the three columns stops the loop.
            strSeq = sqlDR.Item("TF_SEQ")
            strTitle = sqlDR.Item("TF_TITLE")
            strGroup = sqlDR.Item("TF_GROUP")
            '' 그룹 노드를 찾아서 있으면 거기에 아이템을 더하고 없으면 새 그룹을 만든다.''
            tnParent = GetGroupNodePos(strGroup)
            If tnParent Is Nothing Then
                ''그룹 노드가 없으니 새로 만들어 놓는다 ''
                tnParent = New TreeNode(strGroup, TREE_IMAGE.TI_PARENT, TREE_IMAGE.TI_PARENT)
                ''맨위에 있는 Root Tree에 추가한다.
                treeContents.Nodes(0).Nodes.Add(tnParent)

                ''이제 그룹 밑에 팁정보 아이템을 추가한다.''
                tnItem = New TreeNode(strTitle, TREE_IMAGE.TI_ITEM, TREE_IMAGE.TI_ITEM)
                tnParent.Nodes.Add(tnItem)
                ''팁정보 NO(strSeq)를 Item Tag값으로 설정한다 ''
                tnItem.Tag = strSeq
            Else
                ''팁정보 아이템을 추가한다.
                tnItem = New TreeNode(strTitle, TREE_IMAGE.TI_ITEM, TREE_IMAGE.TI_ITEM)
                tnItem.Tag = strSeq
                tnParent.Nodes.Add(tnItem)
            End If

        Loop

    End Sub

    ''' <summary>
    ''' Scans the root's direct children in order and returns the first whose Text equals strGroup,
    ''' or Nothing if none does. String.Equals is ordinal and case-sensitive, so "Tips" and "tips"
    ''' become two separate groups.
    ''' </summary>
    Private Function GetGroupNodePos(strGroup As String) As TreeNode
        Dim tnSearch As TreeNode
        Dim tnParent As TreeNode

        tnParent = treeContents.Nodes.Item(0)
        tnSearch = tnParent.FirstNode

        Do While Not tnSearch Is Nothing
            If tnSearch.Text.Equals(strGroup) Then
                Exit Do
            End If
            tnSearch = tnSearch.NextNode
        Loop
        Return tnSearch     ''자식를 모두 뒤지고도 찾을수 없을 때는 Nothing을 리턴하니 이를 처리하는 루틴이 필요''

    End Function

    ''' <summary>
    ''' Builds "parent/title"; for example, group "SQL" and title "Join" give "SQL/Join". The node
    ''' passed in must have a parent, and callers pass only tip items.
    ''' </summary>
    Private Function GetStatusText(tnItem As TreeNode) As String
        Dim tnParent As TreeNode
        Dim strStatus As String

        tnParent = tnItem.Parent
        strStatus = tnParent.Text
        strStatus = strStatus & "/"
        strStatus = strStatus & tnItem.Text

        Return strStatus
    End Function

    ''' <summary>
    ''' Runs a parameterized query for one row's TF_FILE and returns its bytes. It returns Nothing
    ''' when no row matches, when the column is NULL, or after showing a message for a SqlException.
    ''' </summary>
    Public Function GetTipNote(strSeq As String) As Byte()
        Dim sqlDR As SqlDataReader
        Dim binaryData As Byte()

        binaryData = Nothing
        Try

            Dim strQuery As String

            strQuery = "SELECT TF_FILE FROM tblTip WHERE TF_SEQ = @TF_SEQ"

            Dim command As New SqlCommand(strQuery, m_sqlConn)
            command.Parameters.AddWithValue("@TF_SEQ", strSeq)
            sqlDR = command.ExecuteReader

            If sqlDR.Read Then
                ''Image file ''
                If IsDBNull(sqlDR.Item("TF_FILE")) = True Then
                    binaryData = Nothing
                Else
                    ' The column value is assigned straight to Byte(), which relies on TF_FILE
                    ' being a binary column.
                    binaryData = sqlDR.Item("TF_FILE")
                End If
            End If
            sqlDR.Close()

        Catch ex As SqlException
            MsgBox(ex.Message, MsgBoxStyle.Critical, "오류")
        End Try

        Return binaryData
    End Function


    ''' <summary>
    ''' Writes the bytes to tmpRead.rtf in the startup folder. FileMode.Create truncates the file,
    ''' so each load replaces the last one. When the bytes are Nothing, nothing is written and the
    ''' path of blank.rtf is returned instead, so that file has to exist beside the executable for
    ''' LoadFile to succeed. An empty array writes a zero-length tmpRead.rtf.
    ''' </summary>
    Public Function BinaryToFile(bnryRtf As Byte()) As String
        Dim strTempFile As String
        Dim fs As System.IO.FileStream = Nothing

        strTempFile = System.Windows.Forms.Application.StartupPath & "\tmpRead.rtf"

        If IsNothing(bnryRtf) Then

            strTempFile = System.Windows.Forms.Application.StartupPath & "\blank.rtf"

            ''blank.rtf 파일이 존재해야한다! ..

        Else

            fs = New System.IO.FileStream(strTempFile, System.IO.FileMode.Create)
            fs.Write(bnryRtf, 0, bnryRtf.Length)
            fs.Close()

        End If


        Return strTempFile

    End Function

    ''' <summary>
    ''' Returns MAX(TF_SEQ)+1 as a string; for example, a largest value of 41 gives "42". On an
    ''' empty table MAX yields NULL, CInt of DBNull throws, and the Catch returns "1". ExecuteReader
    ''' sits outside the Try, so a SqlException from it reaches the caller.
    ''' </summary>
    Public Function GetNextSeqNum() As String
        Dim sqlDR As SqlDataReader
        Dim strMaxSeq As String
        Dim strQuery As String

        strQuery = "SELECT MAX(TF_SEQ) AS MAX_SEQ FROM tblTip"
        Dim command As New SqlCommand(strQuery, m_sqlConn)

        sqlDR = command.ExecuteReader
        Try
            If sqlDR.Read = True Then

                strMaxSeq = (CInt(sqlDR.Item("MAX_SEQ")) + 1).ToString
            End If
            sqlDR.Close()

        Catch ex As Exception

            sqlDR.Close()
            Return "1"

        End Try

        Return strMaxSeq

    End Function

    ''' <summary>
    ''' Appends each group name followed by ";" to whatever the caller passed in, then drops the
    ''' final separator. Groups A and B with an empty input give "A;B", and an input of "X" gives
    ''' "XA;B". With no groups and an empty input, the result stays "". DoEvents lets pending window
    ''' messages run on each pass.
    ''' </summary>
    Public Sub GetGroupNameList(ByRef strGroup As String)
        Dim strTitle As String
        Dim tnSearch As TreeNode
        Dim tnParent As TreeNode

        tnParent = treeContents.Nodes.Item(0)
        tnSearch = tnParent.FirstNode

        Do While Not tnSearch Is Nothing
            Application.DoEvents()

            strTitle = tnSearch.Text
            strGroup = strGroup & strTitle
            strGroup = strGroup & ";"
            tnSearch = tnSearch.NextNode
        Loop

        If strGroup <> "" Then
            strGroup = strGroup.Substring(0, strGroup.Length - 1)
        End If

    End Sub

    ''' <summary>
    ''' Uses the same find-or-create step as SetTreeNode, so a new group name adds a group node at
    ''' the end of the root's children. Selecting the new item raises AfterSelect, which reloads its
    ''' note from the database by strSeq; the text is cleared first so the old note does not stay on
    ''' screen.
    ''' </summary>
    Public Sub AddTreeItem(strSeq As String, strGroup As String, strTitle As String, strNote As String)
        Dim tnNewGroup As TreeNode
        Dim tnNewItem As TreeNode

        ''우선 그룹을 찾는다 ..
        tnNewGroup = GetGroupNodePos(strGroup)
        If tnNewGroup Is Nothing Then
            ''없으면 그룹 노드를 추가하고 그 밑에 item을 추가한다.''
            tnNewGroup = New TreeNode(strGroup, TREE_IMAGE.TI_PARENT, TREE_IMAGE.TI_PARENT)
            treeContents.Nodes(0).Nodes.Add(tnNewGroup)
            ''이제 아이템 추가한다.''
            tnNewItem = New TreeNode(strTitle, TREE_IMAGE.TI_ITEM, TREE_IMAGE.TI_ITEM)
            tnNewGroup.Nodes.Add(tnNewItem)
            ''팁정보 NO를 설정''
            tnNewItem.Tag = strSeq
        Else
            ''그룹 밑에 item을 추가한다.''
            tnNewItem = New TreeNode(strTitle, TREE_IMAGE.TI_ITEM, TREE_IMAGE.TI_ITEM)
            tnNewItem.Tag = strSeq
            tnNewGroup.Nodes.Add(tnNewItem)

        End If
        ''추가된 팁정보 아이템 선택해 놓는다.
        rtxtNote.Text = ""  ''지우고''
        treeContents.SelectedNode = tnNewItem
    End Sub

    ''' <summary>
    ''' Renames the selected node and its parent group node in place. Every other tip under that
    ''' group therefore shows the new group name too, and the item is not moved into another group
    ''' that already has this name. The selected node must be a tip item.
    ''' </summary>
    Public Sub UpdateTreeItem(strGroup As String, strTitle As String)
        '' 선택된 노드의 그룹 이름과 팁제목을 변경
        Dim tnUpdate As TreeNode
        Dim tnParent As TreeNode

        ''선택된 노드를 가져와서 ... ''
        tnUpdate = treeContents.SelectedNode
        tnUpdate.Text = strTitle

        tnParent = tnUpdate.Parent
        tnParent.Text = strGroup

        ''Refresh ''
        treeContents.Refresh()

    End Sub

    ''' <summary>
    ''' Deletes one row by TF_SEQ inside a transaction. On SqlException it rolls back, shows the
    ''' message and returns False, and the caller then leaves the tree untouched.
    ''' </summary>
    Private Function DeleteItem(strSeq As String) As Boolean
        Dim strSQL As String
        Dim SqlTran As SqlTransaction = Nothing

        strSQL = "DELETE FROM tblTip WHERE TF_SEQ = @TF_SEQ"

        Try
            Dim command As New SqlCommand(strSQL, m_sqlConn)
            command.Parameters.AddWithValue("@TF_SEQ", strSeq)

            SqlTran = m_sqlConn.BeginTransaction
            command.Transaction = SqlTran
            command.ExecuteNonQuery()
            SqlTran.Commit()
        Catch ex As SqlException
            SqlTran.Rollback()
            MsgBox(ex.Message, MsgBoxStyle.Critical, "오류")
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Walks the whole tree in preorder starting at the root and returns the first node whose Tag
    ''' equals strSeq. The root and group nodes have no Tag, so the Nothing check skips them.
    ''' </summary>
    Private Function FindItem(strSeq As String) As TreeNode
        Dim tFindNode As TreeNode
        Dim strTempSeq As String

        tFindNode = treeContents.Nodes.Item(0)
        Do While Not tFindNode Is Nothing
            strTempSeq = tFindNode.Tag
            If Not strTempSeq Is Nothing Then
                If strTempSeq.Equals(strSeq) Then
                    Return tFindNode
                End If
            End If
            tFindNode = GetNextNode(tFindNode)
        Loop

        Return Nothing

    End Function

    ''' <summary>
    ''' Returns the preorder successor: the first child if there is one, else the next sibling, else
    ''' the next sibling of the nearest ancestor that has one. For root→A[1,2], B[3], the node after
    ''' item 2 is B, found through its parent A. After the last node it returns Nothing, which ends
    ''' FindItem's loop.
    ''' </summary>
    Private Function GetNextNode(tnItem As TreeNode) As TreeNode
        Dim tFirstChildNode As TreeNode = Nothing
        Dim tNextNode As TreeNode = Nothing
        Dim tParentNode As TreeNode = Nothing

        tFirstChildNode = tnItem.FirstNode
        If Not tFirstChildNode Is Nothing Then
            Return tFirstChildNode ''첫번재 child를 리턴''
        End If

        tNextNode = tnItem.NextNode
        If Not tNextNode Is Nothing Then
            Return tNextNode ''같은 level의 next node를 리턴''
        End If

        tParentNode = tnItem.Parent
        Do While Not tParentNode Is Nothing

            tNextNode = tParentNode.NextNode
            If Not tNextNode Is Nothing Then
                Return tNextNode ''상위 level(parent level) 의
                ''그 다음 node를 리턴''
            End If
            tParentNode = tParentNode.Parent
        Loop


        Return Nothing
    End Function

    ''' <summary>
    ''' Shows or hides the splitter and bottom panel. When the pane is shown, panRight docks to the
    ''' top; when it is hidden, panRight fills the window. The menu check mark is kept in step, but
    ''' m_bResultShow is left to the callers.
    ''' </summary>
    Public Sub ShowResultList(bShow As Boolean)
        If bShow = True Then
            '' Result를 보여준다 ''
            wndSplitter2.Visible = bShow
            panBottom.Visible = bShow

            panRight.Dock = DockStyle.Top
        Else
            wndSplitter2.Visible = bShow
            panBottom.Visible = bShow

            panRight.Dock = DockStyle.Fill

        End If

        결과창ToolStripMenuItem.Checked = bShow

    End Sub

    ''' <summary>
    ''' Runs caller-supplied SQL, whose result set must include TF_SEQ, TF_TITLE and TF_GROUP, and
    ''' lists each row. The list is cleared before execution, so on a SqlException it stays empty.
    ''' An SqlParameter can belong to only one parameter collection, so callers need new parameter
    ''' objects for each call. This method does not show the pane.
    ''' </summary>
    Public Sub GetSearchResult(strSQL As String, ParamArray sqlParams As SqlParameter())
        Dim sqlDR As SqlDataReader
        Dim strSeq As String
        Dim strTitle As String
        Dim strGroup As String

        Try

            Dim command As New SqlCommand(strSQL, m_sqlConn)
            command.Parameters.AddRange(sqlParams)

            lvResult.Items.Clear()

            sqlDR = command.ExecuteReader
            Do While sqlDR.Read()
                strSeq = sqlDR.Item("TF_SEQ")
                strTitle = sqlDR.Item("TF_TITLE")
                strGroup = sqlDR.Item("TF_GROUP")

                AddListItem(strSeq, strTitle, strGroup)

            Loop
            sqlDR.Close()

        Catch ex As SqlException
            MsgBox(ex.Message, MsgBoxStyle.Critical, "오류")
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' The title column's width is computed once from the list width at load; a 400-pixel list
    ''' gives 310, and later resizing does not change it.
    ''' </summary>
    Private Sub InitList()
        ''List Title 설정 ''
        lvResult.View = View.Details
        lvResult.MultiSelect = False        ''한번에 한개''
        lvResult.FullRowSelect = True       ''full row가 선택되도록''
        lvResult.Activation = ItemActivation.TwoClick
        lvResult.HeaderStyle = ColumnHeaderStyle.Nonclickable
        lvResult.Columns.Add("그룹", 80, HorizontalAlignment.Left)
        lvResult.Columns.Add("제목", lvResult.Width - 90, HorizontalAlignment.Left)

    End Sub

    ''' <summary>
    ''' The group goes in the first column and the title in SubItems(1). The Tag carries TF_SEQ,
    ''' which lvResult_ItemActivate reads back.
    ''' </summary>
    Private Sub AddListItem(strSeq As String, strTitle As String, strGroup As String)
        Dim lviGroup As New ListViewItem
        Dim lviTitle As New ListViewItem.ListViewSubItem

        ''각 Item에 구성요소 확장을 처리''
        lviGroup.Text = strGroup                              '' 그룹명
        lviGroup.Tag = strSeq                                 '' 팁번호

        lviTitle.Text = strTitle                              '' 제목명
        lviGroup.SubItems.Add(lviTitle)

        lvResult.Items.Add(lviGroup)       ''list에 추가됨''

    End Sub

    ''' <summary>
    ''' Returns the last selected index, or -1 when nothing is selected. With MultiSelect off there
    ''' is at most one.
    ''' </summary>
    Private Function GetSelectedItem() As Integer
        Dim nSelected As Integer

        nSelected = -1
        For Each i As Integer In lvResult.SelectedIndices
            nSelected = i
        Next

        Return nSelected

    End Function

    ''' <summary>
    ''' Attaches ContextMenuStrip1 as the editor's right-click menu and starts with empty black
    ''' text.
    ''' </summary>
    Private Sub InitRichText()
        ''Setup Default ''
        rtxtNote.AcceptsTab = True
        rtxtNote.Multiline = True
        rtxtNote.ForeColor = Color.Black
        rtxtNote.Text = ""
        rtxtNote.ContextMenuStrip = ContextMenuStrip1

    End Sub

    ''menu ''
    Private Sub FontToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FontToolStripMenuItem.Click
        ' ShowColor makes the font dialog offer a color; both the font and the color apply only to
        ' the current selection.
        Dim dlgResult As DialogResult
        FontDialog1.ShowColor = True
        dlgResult = FontDialog1.ShowDialog()
        If dlgResult = Windows.Forms.DialogResult.OK Then
            rtxtNote.SelectionFont = FontDialog1.Font
            rtxtNote.SelectionColor = FontDialog1.Color
        End If


    End Sub

    Private Sub SelectionBackColorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SelectionBackColorToolStripMenuItem.Click
        Dim dlgResult As DialogResult
        dlgResult = ColorDialog1.ShowDialog()
        If dlgResult = Windows.Forms.DialogResult.OK Then
            rtxtNote.SelectionBackColor = ColorDialog1.Color
        End If

    End Sub

    Private Sub ForeColorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ForeColorToolStripMenuItem.Click
        Dim dlgResult As DialogResult
        dlgResult = ColorDialog1.ShowDialog()
        If dlgResult = Windows.Forms.DialogResult.OK Then
            rtxtNote.SelectionColor = ColorDialog1.Color
        End If
    End Sub

    Private Sub LeftToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LeftToolStripMenuItem.Click
        rtxtNote.SelectionAlignment = HorizontalAlignment.Left

    End Sub

    Private Sub CenterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CenterToolStripMenuItem.Click
        rtxtNote.SelectionAlignment = HorizontalAlignment.Center

    End Sub

    Private Sub RightToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RightToolStripMenuItem.Click
        rtxtNote.SelectionAlignment = HorizontalAlignment.Right

    End Sub

    Private Sub CopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem.Click
        rtxtNote.Copy()
    End Sub

    Private Sub CutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CutToolStripMenuItem.Click
        rtxtNote.Cut()
    End Sub

    Private Sub PasteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasteToolStripMenuItem.Click
        rtxtNote.Paste()
    End Sub

    Private Sub SelectAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SelectAllToolStripMenuItem.Click
        rtxtNote.SelectAll()
    End Sub

    Private Sub FindToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FindToolStripMenuItem.Click
        Dim strFind As String
        Dim nPosition As Integer

        ''찾을 문자열을 입력받는다
        strFind = InputBox("Enter String to find", "ICD")
        If strFind = "" Then
            Exit Sub
        End If

        nPosition = rtxtNote.Find(strFind)
        If nPosition = -1 Then
            MsgBox("String not found ...")
        End If

    End Sub


    ''' <summary>
    ''' Opens the same modal search dialog as the toolbar search button.
    ''' </summary>
    Private Sub 검색ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 검색ToolStripMenuItem.Click
        Dim frmSch As New frmSearch
        frmSch.SetParent(Me)
        frmSch.ShowDialog(Me)

    End Sub

    Private Sub 결과창ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 결과창ToolStripMenuItem.Click
        ' Toggles the result pane, doing the same as tsmResult_Click.
        If m_bResultShow = True Then
            ShowResultList(False)
            m_bResultShow = False
        Else
            ShowResultList(True)
            m_bResultShow = True
        End If

    End Sub

    ''' <summary>
    ''' Opens the dialog in insert mode, then reattaches context menus so any node added while it
    ''' was open gets one.
    ''' </summary>
    Private Sub tsmAddTip_Click(sender As Object, e As EventArgs) Handles tsmAddTip.Click
        Dim frmAddTip As New frmAdd

        frmAddTip.SetParent(Me)
        frmAddTip.SetMode(FORM_MODE.FM_INSERT)
        frmAddTip.ShowDialog(Me)

        tvContextMenuStrip()

    End Sub

    Private Sub tsmEditTip_Click(sender As Object, e As EventArgs) Handles tsmEditTip.Click, 팁수정ToolStripMenuItem.Click

        Dim frmAddTip As New frmAdd
        Dim tn As TreeNode = treeContents.SelectedNode
        Dim ptn As TreeNode

        ' Only nodes whose Tag holds a sequence, which means tip items, open the editor with their
        ' group, title and sequence. Other nodes get a prompt to select a tip title.
        If tn.Tag <> "" Then

            ptn = tn.Parent

            frmAddTip.SetParent(Me)
            frmAddTip.SetMode(FORM_MODE.FM_UPDATE)
            frmAddTip.SetUpdateInfo(ptn.Text, tn.Text, tn.Tag)
            frmAddTip.ShowDialog(Me)

        Else
            MsgBox("수정할 팁 제목을 선택하세요", MsgBoxStyle.Information, "알림")
        End If


    End Sub

    Private Sub tsmDeleteTip_Click(sender As Object, e As EventArgs) Handles tsmDeleteTip.Click, 팁삭제ToolStripMenuItem.Click
        Dim tn As TreeNode = treeContents.SelectedNode
        Dim ptn As TreeNode
        Dim ntn As TreeNode
        Dim nResult As Integer

        ' Only tip items can be deleted. The node is removed from the tree only after DeleteItem
        ' confirms the row is gone.
        If tn.ImageIndex = TREE_IMAGE.TI_ITEM Then
            nResult = MsgBox("선택한 아이템을 삭제하시겠습니까?", MsgBoxStyle.YesNo, "알림")
            If nResult = MsgBoxResult.Yes Then
                If DeleteItem(tn.Tag) = False Then
                    Exit Sub
                End If

                ptn = tn.Parent
                tn.Remove()

                ''Parent가 빈거라면 remove하며, 아니라면 첫번째 아이템을 찾아서 선택한다''

                If ptn.LastNode Is Nothing Then
                    ptn.Remove()
                Else
                    ntn = ptn.FirstNode
                    ' This selection raises AfterSelect, which already loads the note, so the load
                    ' below repeats it.
                    treeContents.SelectedNode = ntn

                    Dim tempFileName As String
                    Dim strSeq As String

                    strSeq = ntn.Tag

                    tempFileName = BinaryToFile(GetTipNote(strSeq))
                    rtxtNote.LoadFile(tempFileName)     ''파일에서 rtx box에 load
                End If
            End If
        Else
            MsgBox("삭제할 아이템(팁 제목)을 선택해주세요.", MsgBoxStyle.Information, "알림")
        End If

        ' Runs on every path, including a declined or failed delete, to refresh the menus on the
        ' remaining nodes.
        tvContextMenuStrip()


    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        Application.Exit()
    End Sub

    ''' <summary>
    ''' The editor content is always written to temp.rtf in the startup folder first, even when no
    ''' tip is selected. When the selected node is a tip item, that file is read back as bytes and
    ''' stored in TF_FILE inside a transaction. Items are created with both image indices set to
    ''' TI_ITEM, so checking SelectedImageIndex works the same as checking ImageIndex.
    ''' </summary>
    Private Sub tsmSaveTip_Click(sender As Object, e As EventArgs) Handles tsmSaveTip.Click
        Dim strTempFile As String
        Dim tn As TreeNode
        Dim strSQL As String
        Dim SqlTran As SqlTransaction = Nothing

        ''선택한 팁의 내용은 rich table에 있는 것이다. 이것을 TEMP file에 저장하고
        '' tempfile을 읽어서 DB에 Insert 한다 ''
        strTempFile = System.Windows.Forms.Application.StartupPath & "\temp.rtf"
        rtxtNote.SaveFile(strTempFile)

        tn = treeContents.SelectedNode
        If tn.SelectedImageIndex = TREE_IMAGE.TI_ITEM Then

            Dim fs As System.IO.FileStream
            Dim binaryData As Byte()

            fs = New System.IO.FileStream(strTempFile, IO.FileMode.Open, IO.FileAccess.Read)
            Dim brReader As New System.IO.BinaryReader(fs)
            binaryData = brReader.ReadBytes(Convert.ToInt32(fs.Length))
            brReader.Close()
            fs.Close()

            ''Update to DB

            strSQL = "UPDATE tblTip SET TF_FILE = @TF_FILE WHERE TF_SEQ = @TF_SEQ"

            Try
                Dim command As New SqlCommand(strSQL, m_sqlConn)

                ' Binary is given without a size, so the size is taken from the length of the byte
                ' array.
                command.Parameters.Add("@TF_FILE", SqlDbType.Binary).Value = binaryData
                command.Parameters.AddWithValue("@TF_SEQ", tn.Tag)
                SqlTran = m_sqlConn.BeginTransaction

                command.Transaction = SqlTran
                command.ExecuteNonQuery()
                SqlTran.Commit()

            Catch ex As SqlException
                SqlTran.Rollback()
                MsgBox(ex.Message, MsgBoxStyle.Critical, "오류")
            End Try

        Else
            MsgBox("트리 아이템에서 팁 제목을 선택하신 후, 변경된 팁 내용을 저장하셔야 합니다.", MsgBoxStyle.Information, "알림")
        End If

        ''커서 0,0 위치로.. rich edit
        rtxtNote.Select(0, 0)

    End Sub


    ''' <summary>
    ''' BinaryToFile(Nothing) returns the path of blank.rtf, so the editor empties. The database
    ''' keeps the old note until the content is saved.
    ''' </summary>
    Private Sub NewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NewToolStripMenuItem.Click
        ''선택한 팁의 내용을 blank.rtf 에서 새로 시작한다. 저장은 팁 내용 저장으로..
        rtxtNote.LoadFile(BinaryToFile(Nothing))
    End Sub

    ''' <summary>
    ''' Only the editor changes here; the database keeps the old note until the content is saved.
    ''' </summary>
    Private Sub ChangeFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ChangeFileToolStripMenuItem.Click
        ''디스크의 rtf 파일을 팁 내용으로 읽는다.
        OpenFileDialog1.Filter = "RTF 파일 (*.rtf)|*.rtf"
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            rtxtNote.LoadFile(OpenFileDialog1.FileName)
        End If
    End Sub

    ''' <summary>
    ''' The picture replaces the current clipboard content and is then pasted at the caret.
    ''' Image.FromFile keeps the file open while the image exists, and img keeps that reference.
    ''' </summary>
    Private Sub AddImageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddImageToolStripMenuItem.Click
        ''그림 파일을 읽어서 커서 위치에 붙여 넣는다.
        OpenFileDialog1.Filter = "그림 파일 (*.bmp;*.gif;*.jpg;*.png)|*.bmp;*.gif;*.jpg;*.png"
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            img = Image.FromFile(OpenFileDialog1.FileName)
            Clipboard.SetImage(img)
            rtxtNote.Paste()
        End If
    End Sub

    ''' <summary>
    ''' Same modal search dialog as the Search menu item.
    ''' </summary>
    Private Sub tsmSearch_Click(sender As Object, e As EventArgs) Handles tsmSearch.Click
        Dim frmSch As New frmSearch
        frmSch.SetParent(Me)
        frmSch.ShowDialog(Me)
    End Sub

    Private Sub tsmResult_Click(sender As Object, e As EventArgs) Handles tsmResult.Click

        ' Same toggle as the result-pane menu item.
        If m_bResultShow = True Then
            ShowResultList(False)
            m_bResultShow = False
        Else
            ShowResultList(True)
            m_bResultShow = True
        End If


    End Sub

    ''' <summary>
    ''' Same steps as tsmAddTip_Click, including reattaching the context menus afterwards.
    ''' </summary>
    Private Sub 팁추가ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 팁추가ToolStripMenuItem.Click
        Dim frmAddTip As New frmAdd

        frmAddTip.SetParent(Me)
        frmAddTip.SetMode(FORM_MODE.FM_INSERT)
        frmAddTip.ShowDialog(Me)

        tvContextMenuStrip()
    End Sub

End Class
