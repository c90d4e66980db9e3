' A hidden-by-default user control that builds a three-level tree from one flat DataTable and lets
' the user check its nodes one at a time or all at once. InitForm must fill the tree first,
' because LoadCondition, SaveCondition, Inputchk and MultiSelectCheck all walk the nodes it
' creates. SaveCondition and LoadCondition move each node's state image and Checked flag to and
' from the Condition table, keyed by the node name. IsLoading holds back CheckedChange while the
' buttons change many nodes, and _doubleClicked stops a double left click from expanding or
' collapsing a node.
Imports fenrorex.telmeRa.TriStateTreeViewControls

Public Class uctlRangeTree
    ''' <summary>
    ''' Set by a left double-click in MouseDown; the next BeforeExpand or BeforeCollapse cancels
    ''' itself and clears it, so the flag is used up once.
    ''' </summary>
    Private _doubleClicked As Boolean = False

    Private _condition As Hashtable
    Public Property Condition() As Hashtable
        Get
            Return _condition
        End Get
        Set(ByVal value As Hashtable)
            _condition = value
        End Set
    End Property

    Private _validate As Boolean
    Public Property IsValid() As Boolean
        Get
            Return _validate
        End Get
        Set(ByVal value As Boolean)
            _validate = value
        End Set
    End Property
    Private _isLoading As Boolean
    Public Property IsLoading() As Boolean
        Get
            Return _isLoading
        End Get
        Set(ByVal value As Boolean)
            _isLoading = value
        End Set
    End Property
    Private _canMultiSelect As Boolean
    Public Property CanMultiSelect() As Boolean
        Get
            Return _canMultiSelect
        End Get
        Set(ByVal value As Boolean)
            _canMultiSelect = value
        End Set
    End Property

    ''' <summary>
    ''' Raised once after a select-all or clear-all, and once per user check while IsLoading is
    ''' False.
    ''' </summary>
    Public Event CheckedChange()


    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.Visible = False
        Me.IsLoading = False
        _condition = New Hashtable
    End Sub

    ''' <summary>
    ''' One handler for both buttons; the sender picks the state. Checked and StateImageIndex are
    ''' set together so the check flag and the tri-state image agree. IsLoading stays True during
    ''' the loop so AfterCheck does not fire CheckedChange for every node, and a single event is
    ''' raised at the end instead.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectCancel.Click, btnSelectAll.Click
        Me.SuspendLayout()
        Dim selind As Integer
        Dim selflag As Boolean
        If sender Is btnSelectAll Then
            selflag = True
            selind = TriStateTreeView.CheckStates.Checked
        Else
            selflag = False
            selind = TriStateTreeView.CheckStates.Unchecked
        End If
        Me.IsLoading = True
        For Each tn As TreeNode In TSCommon.GetAllNodes(trvIndex.Nodes)
            tn.Checked = selflag
            tn.StateImageIndex = selind
        Next
        Me.IsLoading = False
        Me.ResumeLayout()

        ' Checkeventを発生させる
        RaiseEvent CheckedChange()
    End Sub

    Private Sub trvIndex_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvIndex.AfterCheck
        ' Bulk updates set IsLoading, so they produce no per-node event here.
        If Me.IsLoading = True Then
            Return
        End If
        Console.WriteLine("uctlRangeTree:trvIndex_AfterCheck")
        ' チェック
        RaiseEvent CheckedChange()
    End Sub

    Private Sub trvIndex_BeforeCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles trvIndex.BeforeCollapse
        If Me._doubleClicked = True Then
            e.Cancel = True
            Me._doubleClicked = False
        End If
    End Sub

    Private Sub trvIndex_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles trvIndex.BeforeExpand
        If Me._doubleClicked = True Then
            e.Cancel = True
            Me._doubleClicked = False
        End If
    End Sub

    Private Sub trvIndex_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trvIndex.MouseDown
        ' The second press of a double-click arrives with Clicks = 2. Any other press clears the
        ' flag, so an old flag cannot cancel a later expand.
        If e.Button = Windows.Forms.MouseButtons.Left And e.Clicks = 2 Then
            Me._doubleClicked = True
        Else
            Me._doubleClicked = False
        End If
    End Sub


    ''' <summary>
    ''' Rows are split by number: 節番号=0 and 項番号=0 go to 章, 節番号&gt;0 with 項番号=0 go to 節, and both
    ''' &gt;0 go to 項. For example, row 2,3,0 lands in 節. If dt is Nothing or has no rows, the
    ''' method exits before the tree is cleared, and Finally still resumes layout.
    ''' </summary>
    Public Sub InitForm(ByVal dt As DataTable)
        Console.WriteLine("uctlRangeTree:InitForm:S")
        Try
            Me.SuspendLayout()
            Dim ds As DataSet = New TSDSTree
            Dim table As DataTable
            Dim dv As DataView
            Dim i As Short

            If dt Is Nothing Then Exit Sub
            dt.DefaultView.RowFilter = String.Empty
            If dt.Rows.Count <= 0 Then Exit Sub
            table = ds.Tables("章")

            dv = dt.DefaultView
            dv.RowFilter = " 節番号=0 and 項番号=0"
            For i = 0 To dv.Count - 1
                table.ImportRow(dv(i).Row)
            Next

            table = ds.Tables("節")
            dv = dt.DefaultView
            dv.RowFilter = " 節番号>0 and 項番号=0"
            For i = 0 To dv.Count - 1
                table.ImportRow(dv(i).Row)
            Next

            table = ds.Tables("項")
            dv = dt.DefaultView
            dv.RowFilter = " 章番号>=0 and 節番号>0 and 項番号>0"
            For i = 0 To dv.Count - 1
                table.ImportRow(dv(i).Row)
            Next


            With trvIndex
                .Nodes.Clear()
                .BeginUpdate()
                Dim chapter As DataRow
                Dim joint As DataRow
                Dim paragraph As DataRow
                Dim keyC As String
                Dim valC As String
                Dim keyJ As String
                Dim valJ As String
                Dim keyP As String
                Dim valP As String
                ' Children are found through the 章_節 and 節_項 relations of the TSDSTree dataset. A
                ' row with no parent row therefore never appears in the tree.
                For Each chapter In ds.Tables("章").Rows
                    ' Every level uses the key "章番号.節番号.項番号", for example "2.3.0". Nodes.Add
                    ' stores this key as the node Name, which Condition uses later.
                    keyC = String.Format("{0}.{1}.{2}", chapter("章番号").ToString, chapter("節番号").ToString, chapter("項番号").ToString)
                    valC = String.Format("{0}.{1}", chapter("章番号").ToString, chapter("表示内容").ToString)
                    .Nodes.Add(keyC, valC)
                    For Each joint In chapter.GetChildRows("章_節")
                        keyJ = String.Format("{0}.{1}.{2}", joint("章番号").ToString, joint("節番号").ToString, joint("項番号").ToString)
                        ' The display text adds the numbers before the label. Row 2,3,0 shows as
                        ' "2.3.<表示内容>".
                        valJ = String.Format("{0}.{1}.{2}", joint("章番号").ToString, joint("節番号").ToString, joint("表示内容").ToString)
                        .Nodes(keyC).Nodes.Add(keyJ, valJ)

                        For Each paragraph In joint.GetChildRows("節_項")
                            keyP = String.Format("{0}.{1}.{2}", paragraph("章番号").ToString, paragraph("節番号").ToString, paragraph("項番号").ToString)
                            valP = String.Format("{0}.{1}.{2}.{3}", paragraph("章番号").ToString, paragraph("節番号").ToString, _
                                         paragraph("項番号").ToString, paragraph("表示内容").ToString)
                            ' Looking up a parent by key with Nodes(keyC) returns the first node
                            ' that has that key.
                            .Nodes(keyC).Nodes(keyJ).Nodes.Add(keyP, valP)
                        Next
                    Next
                Next
                .EndUpdate()
                .Refresh()
            End With
            ' 複数選択可能の設定
            _canMultiSelect = True
        Finally
            Me.ResumeLayout()
        End Try
        Console.WriteLine("uctlRangeTree:InitForm:E")
    End Sub

    ''' <summary>
    ''' Each Condition value has the form "StateImageIndex,Checked", as written by SaveCondition.
    ''' Nodes whose name is not in the table keep their current state. IsLoading is not set here, so
    ''' every Checked change passes through trvIndex_AfterCheck.
    ''' </summary>
    Public Sub LoadCondition()
        If Me.Condition Is Nothing Then Exit Sub
        Console.WriteLine("uctlRangeTree:LoadCondition:S")
        With trvIndex
            Dim strparam() As String
            .BeginUpdate()
            For Each tn As TreeNode In TSCommon.GetAllNodes(trvIndex.Nodes)
                If Me.Condition.ContainsKey(tn.Name) Then
                    ' An entry without a comma, or with a second part that is not a Boolean,
                    ' throws here.
                    strparam = Split(Me.Condition(tn.Name), ",")
                    If Boolean.Parse(strparam(1)) = True Then
                        ' "1,True" gives a checked node with its whole subtree expanded. Any other
                        ' index with True, such as "2,True", shows the indeterminate image and
                        ' expands one level without setting Checked. Any "False" entry unchecks
                        ' the node.
                        Select Case strparam(0)
                            Case 1
                                tn.StateImageIndex = TriStateTreeView.CheckStates.Checked
                                tn.Checked = True
                                tn.ExpandAll()
                            Case Else
                                tn.StateImageIndex = TriStateTreeView.CheckStates.Indeterminate
                                tn.Expand()
                        End Select
                    Else
                        tn.StateImageIndex = TriStateTreeView.CheckStates.Unchecked
                        tn.Checked = False
                    End If
                End If
            Next
            .EndUpdate()
            .Refresh()
        End With
        Console.WriteLine("uctlRangeTree:LoadCondition:E")
    End Sub

    ''' <summary>
    ''' The table is rebuilt from scratch with one entry per node. For example, a checked node
    ''' "2.3.0" with state image 1 is stored as "1,True". Hashtable.Add throws if two nodes share a
    ''' name.
    ''' </summary>
    Public Sub SaveCondition()
        Console.WriteLine("uctlRangeTree:SaveCondition:S")
        If Me.Condition Is Nothing Then Me.Condition = New Hashtable
        Me.Condition.Clear()
        trvIndex.Refresh()
        Console.WriteLine("Name ,StateImageIndex ,Checked ,Index,Level")
        For Each tn As TreeNode In TSCommon.GetAllNodes(trvIndex.Nodes)
            Console.WriteLine(tn.Name + "," + CStr(tn.StateImageIndex) + "," + CStr(tn.Checked) + "," + CStr(tn.Index) + "," + CStr(tn.Level))
            Me.Condition.Add(tn.Name, String.Format("{0},{1}", tn.StateImageIndex, tn.Checked))
        Next
        Console.WriteLine("uctlRangeTree:SaveCondition:E")
    End Sub

    ''' <summary>
    ''' Returns True when at least one node has Checked set, and also stores the result in IsValid.
    ''' An empty tree fails. Nodes that only show the indeterminate image do not count as checked.
    ''' </summary>
    Public Function Inputchk() As Boolean
        ' 入力チェック
        ' チェックされたノードが一つもなければエラー
        Console.WriteLine("uctlRangeTree:Inputchk:S")
        _validate = False
        trvIndex.Refresh()
        Dim chkok As Boolean = False
        For Each tn As TreeNode In TSCommon.GetAllNodes(trvIndex.Nodes)
            If tn.Checked = True Then
                chkok = True
                Exit For
            End If
        Next
        If chkok = False Then
            Console.WriteLine("uctlRangeTree:Inputchk:E1")
            Return _validate
        End If

        _validate = True
        Console.WriteLine("uctlRangeTree:Inputchk:E2")
        Return _validate
    End Function

    ''' <summary>
    ''' Returns True when zero or one node is checked, and stores the result in IsValid. Counting
    ''' stops at the second checked node. This check does not read CanMultiSelect.
    ''' </summary>
    Public Function MultiSelectCheck() As Boolean
        Console.WriteLine("uctlRangeTree:MultiSelectCheck:S")
        _validate = False
        trvIndex.Refresh()
        Dim chk As Integer = 0
        For Each tn As TreeNode In TSCommon.GetAllNodes(trvIndex.Nodes)
            If tn.Checked = True Then
                chk = chk + 1
                If chk > 1 Then
                    Exit For
                End If
            End If
        Next
        If chk > 1 Then
            Console.WriteLine("uctlRangeTree:MultiSelectCheck:E1")
            Return _validate
        End If

        _validate = True
        Console.WriteLine("uctlRangeTree:MultiSelectCheck:E2")
        Return _validate

    End Function

End Class
