''' <summary>
''' Lets the user choose, for each of up to nine condition lists, which rows count as selected.
''' Changes go to a private working copy of the shared condition data and reach it only on OK.
''' ShowForm fetches the TSMiniTestFiles instance and then calls InitForm, which sets up the spread
''' and the radio buttons and clones the global TSConditionData tables into a nested subCondition
''' store. Checking a radio button loads that list's DataTable into spdList and reapplies its stored
''' selection; unchecking one turns the current selection into a key-to-0/1 table and stores it. OK
''' saves the list still shown and clones the working copy back to the global object, Cancel leaves
''' the global data untouched, and ShowForm returns _ret, which only OK sets to True.
''' </summary>
Public Class frmVolumeDetail

    Private Enum rboindex
        detail1 = 1
        detail2 = 2
        detail3 = 3
        detail4 = 4
        detail5 = 5
        detail6 = 6
        detail7 = 7
        detail8 = 8
        detail9 = 9
    End Enum

    ''' <summary>
    ''' Column indexes of spdList, bound in InitForm to the 番号, 階層1 and 既定値 fields; key and
    ''' defaultval stay hidden, so only txt is shown.
    ''' </summary>
    Private Enum column
        key = 0
        txt = 1
        defaultval = 2
    End Enum


    ' 項目すべてを操作条件とする
    Private Class subCondition
        ''' <summary>
        ''' Backing store for all condition tables, keyed by the string constants below; a key that
        ''' was never set reads back as Nothing, so each typed property returns Nothing until it has
        ''' been assigned.
        ''' </summary>
        Private _holder As IDictionary = New Hashtable

        ''' <summary>
        ''' Store keys used by the typed properties; the history property uses its key text
        ''' directly.
        ''' </summary>
        Private Const usehistory As String = "条件使用履歴"
        Private Const condition1 As String = "絞込み条件１"
        Private Const condition2 As String = "絞込み条件２"
        Private Const condition3 As String = "絞込み条件３"
        Private Const condition4 As String = "絞込み条件４"
        Private Const condition5 As String = "絞込み条件５"
        Private Const condition6 As String = "絞込み条件６"
        Private Const condition7 As String = "絞込み条件７"

        Private Const condition8 As String = "絞込み条件８"

        Public Sub New()

        End Sub

#Region " NameKey Accessor "

        ''' <summary>
        ''' Setting a key removes any existing entry first, so assigning a property twice keeps only
        ''' the newer table instead of throwing as Hashtable.Add does on a duplicate key.
        ''' </summary>
        Default Public Property Item(ByVal key As Object) As Object
            Get
                Return _holder.Item(key)
            End Get
            Set(ByVal value As Object)
                If _holder.Contains(key) Then
                    Me._holder.Remove(key)
                End If
                Me._holder.Add(key, value)
            End Set
        End Property

        Public Sub Remove(ByVal key As String)
            Me._holder.Remove(key)
        End Sub

        Public Sub RemoveAll()
            Me._holder.Clear()
        End Sub

        Public ReadOnly Property Keys() As ICollection
            Get
                Return _holder.Keys
            End Get
        End Property

#End Region

        ''' <summary>
        ''' 条件使用履歴プロパティ
        ''' </summary>
        ''' <value>条件使用履歴</value>
        ''' <returns>条件使用履歴</returns>
        Public Property 条件使用履歴() As Hashtable
            Get
                ' DirectCast throws if something other than a Hashtable was stored under this key
                ' through the indexer.
                Return DirectCast(_holder("条件使用履歴"), Hashtable)
            End Get
            Set(ByVal Value As Hashtable)
                Me("条件使用履歴") = Value
            End Set
        End Property

        ''' <summary>
        ''' 絞込み条件１プロパティ
        ''' </summary>
        ''' <value>絞込み条件１</value>
        ''' <returns>絞込み条件１</returns>
        Public Property 絞込み条件１() As Hashtable
            Get
                Return DirectCast(_holder(condition1), Hashtable)
            End Get
            Set(ByVal Value As Hashtable)
                Me(condition1) = Value
            End Set
        End Property

        ''' <summary>
        ''' 絞込み条件２プロパティ
        ''' </summary>
        ''' <value>絞込み条件２</value>
        ''' <returns>絞込み条件２</returns>
        Public Property 絞込み条件２() As Hashtable
            Get
                Return DirectCast(_holder(condition2), Hashtable)
            End Get
            Set(ByVal Value As Hashtable)
                Me(condition2) = Value
            End Set
        End Property

        ''' <summary>
        ''' 絞込み条件３プロパティ
        ''' </summary>
        ''' <value>絞込み条件３</value>
        ''' <returns>絞込み条件３</returns>
        Public Property 絞込み条件３() As Hashtable
            Get
                Return DirectCast(_holder(condition3), Hashtable)
            End Get
            Set(ByVal Value As Hashtable)
                Me(condition3) = Value
            End Set
        End Property

        ''' <summary>
        ''' 絞込み条件４プロパティ
        ''' </summary>
        ''' <value>絞込み条件４</value>
        ''' <returns>絞込み条件４</returns>
        Public Property 絞込み条件４() As Hashtable
            Get
                Return DirectCast(_holder(condition4), Hashtable)
            End Get
            Set(ByVal Value As Hashtable)
                Me(condition4) = Value
            End Set
        End Property

        ''' <summary>
        ''' 絞込み条件
        ''' </summary>
        ''' <value>絞込み条件</value>
        ''' <returns>絞込み条件</returns>
        Public Property 絞込み条件５() As Hashtable
            Get
                Return DirectCast(_holder(condition5), Hashtable)
            End Get
            Set(ByVal Value As Hashtable)
                Me(condition5) = Value
            End Set
        End Property

        ''' <summary>
        ''' 絞込み条件
        ''' </summary>
        ''' <value>絞込み条件</value>
        ''' <returns>絞込み条件</returns>
        Public Property 絞込み条件６() As Hashtable
            Get
                Return DirectCast(_holder(condition6), Hashtable)
            End Get
            Set(ByVal Value As Hashtable)
                Me(condition6) = Value
            End Set
        End Property

        ''' <summary>
        ''' 絞込み条件
        ''' </summary>
        ''' <value>絞込み条件</value>
        ''' <returns>絞込み条件</returns>
        Public Property 絞込み条件７() As Hashtable
            Get
                Return DirectCast(_holder(condition7), Hashtable)
            End Get
            Set(ByVal Value As Hashtable)
                Me(condition7) = Value
            End Set
        End Property
        ''' <summary>
        ''' 絞込み条件
        ''' </summary>
        ''' <value>絞込み条件</value>
        ''' <returns>絞込み条件</returns>
        Public Property 絞込み条件８() As Hashtable
            Get
                Return DirectCast(_holder(condition8), Hashtable)
            End Get
            Set(ByVal Value As Hashtable)
                Me(condition8) = Value
            End Set
        End Property

    End Class


    ''' <summary>
    ''' Tag values given to the nine radio buttons; loadSpdData, saveCondition and loadCodition
    ''' dispatch on them, so each must stay distinct.
    ''' </summary>
    Private Const radtag1 As String = "条件1"
    Private Const radtag2 As String = "条件2"
    Private Const radtag3 As String = "条件3"
    Private Const radtag4 As String = "条件4"
    Private Const radtag5 As String = "条件5"
    Private Const radtag6 As String = "条件6"
    Private Const radtag7 As String = "条件7"
    Private Const radtag8 As String = "条件8"
    Private Const radtag9 As String = "条件使用履歴"

    ''' <summary>
    ''' Shared condition data; this form changes it only in copyConditionL2G, which runs when OK is
    ''' pressed.
    ''' </summary>
    Private _tsConditionData As TSConditionData
    ''' <summary>
    ''' Working copy edited while the dialog is open and discarded on Cancel.
    ''' </summary>
    Private _subConditionData As subCondition
    ''' <summary>
    ''' Source of the nine condition lists and their DataTables; ShowForm sets it before InitForm
    ''' reads it.
    ''' </summary>
    Private _tsMiniTest As TSMiniTestFiles
    ''' <summary>
    ''' Result returned by ShowForm; only btnOK_Click sets it to True.
    ''' </summary>
    Private _ret As Boolean
    ''' <summary>
    ''' In 参照 mode, rbnDetailSetting hides buttons whose condition has IsDispCondition set.
    ''' </summary>
    Private _frmMode As fenrorex.telmeRa.TSConstants.conditionVolumeMode

    ''' <summary>
    ''' Opens the dialog in 編集 mode, so the 参照 hiding rule in rbnDetailSetting never applies.
    ''' </summary>
    Public Sub New()
        'デフォルト設定
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

        _frmMode = fenrorex.telmeRa.TSConstants.conditionVolumeMode.編集
    End Sub

    Public Sub New(ByVal frmmode As fenrorex.telmeRa.TSConstants.conditionVolumeMode)
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

        _frmMode = frmmode

    End Sub


    ''' <summary>
    ''' Runs the dialog modally. _tsMiniTest is fetched first because InitForm builds the buttons
    ''' from it, and _ret is read only after ShowDialog returns.
    ''' </summary>
    Public Function ShowForm() As Boolean
        _tsMiniTest = TSMiniTestFiles.GetInstance()

        Me.InitForm()

        Me.ShowDialog()

        Return _ret
    End Function

#Region " 項目の変換 "

    ''' <summary>
    ''' Clones each global table into the working copy so edits in the dialog never touch
    ''' TSConditionData before OK. Hashtable.Clone is shallow, copying the entries but not the
    ''' objects they refer to. Every global table must exist, since Clone is called on each one.
    ''' </summary>
    Private Sub copyConditionG2L()
        Dim _subC As subCondition

        _subC = Me._subConditionData

        _subC.絞込み条件１ = DirectCast(_tsConditionData.絞込み条件１.Clone(), Hashtable)
        _subC.絞込み条件２ = DirectCast(_tsConditionData.絞込み条件２.Clone(), Hashtable)
        _subC.絞込み条件３ = DirectCast(_tsConditionData.絞込み条件３.Clone(), Hashtable)
        _subC.絞込み条件４ = DirectCast(_tsConditionData.絞込み条件４.Clone(), Hashtable)
        _subC.絞込み条件５ = DirectCast(_tsConditionData.絞込み条件５.Clone(), Hashtable)
        _subC.絞込み条件６ = DirectCast(_tsConditionData.絞込み条件６.Clone(), Hashtable)
        _subC.絞込み条件７ = DirectCast(_tsConditionData.絞込み条件７.Clone(), Hashtable)
        _subC.絞込み条件８ = DirectCast(_tsConditionData.絞込み条件８.Clone(), Hashtable)

        _subC.条件使用履歴 = DirectCast(_tsConditionData.条件使用履歴.Clone(), Hashtable)

        _subC = Nothing
    End Sub

    ''' <summary>
    ''' Copies the working copy back on OK, again cloning so the global tables share no instance
    ''' with this form's tables.
    ''' </summary>
    Private Sub copyConditionL2G()
        Dim cData As TSConditionData

        cData = Me._tsConditionData

        cData.絞込み条件１ = DirectCast(Me._subConditionData.絞込み条件１.Clone(), Hashtable)
        cData.絞込み条件２ = DirectCast(Me._subConditionData.絞込み条件２.Clone(), Hashtable)
        cData.絞込み条件３ = DirectCast(Me._subConditionData.絞込み条件３.Clone(), Hashtable)
        cData.絞込み条件４ = DirectCast(Me._subConditionData.絞込み条件４.Clone(), Hashtable)
        cData.絞込み条件５ = DirectCast(Me._subConditionData.絞込み条件５.Clone(), Hashtable)
        cData.絞込み条件６ = DirectCast(Me._subConditionData.絞込み条件６.Clone(), Hashtable)
        cData.絞込み条件７ = DirectCast(Me._subConditionData.絞込み条件７.Clone(), Hashtable)
        cData.絞込み条件８ = DirectCast(Me._subConditionData.絞込み条件８.Clone(), Hashtable)

        cData.条件使用履歴 = DirectCast(Me._subConditionData.条件使用履歴.Clone(), Hashtable)

        cData = Nothing
    End Sub

#End Region

    ''' <summary>
    ''' 絞込条件のボタンを初期化します
    ''' </summary>
    Private Sub initJyokenButton()
        ' Each button's caption and visibility come from its ConditionData; a button whose list
        ' has no Data stays hidden and so cannot be checked.
        Me.rbnDetailSetting(radtag1, Me.rbnDetail1, _tsMiniTest.ConditionData1)
        Me.rbnDetailSetting(radtag2, Me.rbnDetail2, _tsMiniTest.ConditionData2)
        Me.rbnDetailSetting(radtag3, Me.rbnDetail3, _tsMiniTest.ConditionData3)
        Me.rbnDetailSetting(radtag4, Me.rbnDetail4, _tsMiniTest.ConditionData4)
        Me.rbnDetailSetting(radtag5, Me.rbnDetail5, _tsMiniTest.ConditionData5)
        Me.rbnDetailSetting(radtag6, Me.rbnDetail6, _tsMiniTest.ConditionData6)
        Me.rbnDetailSetting(radtag7, Me.rbnDetail7, _tsMiniTest.ConditionData7)
        Me.rbnDetailSetting(radtag8, Me.rbnDetail8, _tsMiniTest.ConditionData8)
        Me.rbnDetailSetting(radtag9, Me.rbnDetail9, _tsMiniTest.ConditionData9)
    End Sub

    ''' <summary>
    ''' The tag is set before the early exit, so every button gets its dispatch tag even when
    ''' hidden. The button is then shown with the condition's Name, unless the form is in 参照 mode
    ''' and IsDispCondition is set.
    ''' </summary>
    Private Sub rbnDetailSetting(ByVal tag As String, ByVal sender As RadioButton, ByVal condition As ConditionData)

        sender.Tag = tag
        sender.Visible = False

        If condition.Data Is Nothing Then Exit Sub

        sender.Text = condition.Name
        sender.Visible = True
        If (_frmMode = fenrorex.telmeRa.TSConstants.conditionVolumeMode.参照) AndAlso _
          (condition.IsDispCondition) Then
            sender.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' saveActiveCondition must run before copyConditionL2G, because the list still on screen has
    ''' been edited only in the spread and is not yet stored in the working copy.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        _ret = True


        Call Me.saveActiveCondition()

        Call Me.copyConditionL2G()

        Me.Close()

    End Sub

    ''' <summary>
    ''' Cancel discards the working copy simply by not copying it back.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        _ret = False
        Me.Close()

    End Sub

    ''' <summary>
    ''' Handles all nine buttons. When checking one button unchecks another, both raise
    ''' CheckedChanged. The unchecked branch reads the selection from spdList, so it relies on the
    ''' previous button's event being handled while its list is still displayed, before the newly
    ''' checked button reloads the spread.
    ''' </summary>
    Private Sub rbnDetail_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbnDetail1.CheckedChanged, rbnDetail2.CheckedChanged, rbnDetail3.CheckedChanged,
                                                                                                    rbnDetail4.CheckedChanged, rbnDetail5.CheckedChanged, rbnDetail6.CheckedChanged,
                                                                                                    rbnDetail7.CheckedChanged, rbnDetail8.CheckedChanged, rbnDetail9.CheckedChanged

        Dim rob As RadioButton

        rob = TryCast(sender, RadioButton)

        'オプションボタンが選択されたとき
        If sender.Checked Then
            ' Rows must be loaded first, because setSelectItem walks the rows now in the spread
            ' and matches them by key.
            Call Me.loadSpdData(CStr(rob.Tag))
            Call Me.loadCodition(CStr(rob.Tag))
        Else
            'オプションボタンの選択が解除されたとき
            Call Me.saveCondition(CStr(rob.Tag))
        End If

    End Sub

    ''' <summary>
    ''' Binds a copy of the tag's DataTable, so changes in the grid never reach the ConditionData
    ''' source; an unknown tag binds an empty table.
    ''' </summary>
    Private Sub loadSpdData(ByVal sendertag As String)

        Dim dt As New DataTable

        ' Clearing the rows first means no row from the previously shown list remains while the
        ' new source is bound.
        spdList.ActiveSheet.RowCount = 0
        If Not spdList.Visible Then
            spdList.Visible = True
        End If

        Select Case sendertag

            Case radtag1
                dt = _tsMiniTest.ConditionData1.Data.Copy()

            Case radtag2
                dt = _tsMiniTest.ConditionData2.Data.Copy()

            Case radtag3
                dt = _tsMiniTest.ConditionData3.Data.Copy()

            Case radtag4
                dt = _tsMiniTest.ConditionData4.Data.Copy()

            Case radtag5
                dt = _tsMiniTest.ConditionData5.Data.Copy()

            Case radtag6
                dt = _tsMiniTest.ConditionData6.Data.Copy()

            Case radtag7
                dt = _tsMiniTest.ConditionData7.Data.Copy()

            Case radtag8
                dt = _tsMiniTest.ConditionData8.Data.Copy()

            Case radtag9
                dt = _tsMiniTest.ConditionData9.Data.Copy()

        End Select

        spdList.DataSource = dt
    End Sub

    ''' <summary>
    ''' Stores the selection of the button checked now, which OK needs because no uncheck event has
    ''' saved it. Select Case True takes the first checked button; if none is checked, nothing is
    ''' saved.
    ''' </summary>
    Private Sub saveActiveCondition()
        Dim select_sw As Boolean = True

        Select Case select_sw
            Case rbnDetail1.Checked
                Me.saveCondition(CStr(rbnDetail1.Tag))
            Case rbnDetail2.Checked
                Me.saveCondition(CStr(rbnDetail2.Tag))
            Case rbnDetail3.Checked
                Me.saveCondition(CStr(rbnDetail3.Tag))
            Case rbnDetail4.Checked
                Me.saveCondition(CStr(rbnDetail4.Tag))
            Case rbnDetail5.Checked
                Me.saveCondition(CStr(rbnDetail5.Tag))
            Case rbnDetail6.Checked
                Me.saveCondition(CStr(rbnDetail6.Tag))
            Case rbnDetail7.Checked
                Me.saveCondition(CStr(rbnDetail7.Tag))
            Case rbnDetail8.Checked
                Me.saveCondition(CStr(rbnDetail8.Tag))
            Case rbnDetail9.Checked
                Me.saveCondition(CStr(rbnDetail9.Tag))

        End Select

    End Sub

    ''' <summary>
    ''' Replaces the whole table for the tag with one built from the current selection, so a row
    ''' that is no longer selected is stored as 0 rather than keeping its old value.
    ''' </summary>
    Private Sub saveCondition(ByVal sendertag As String)
        Dim ht As Hashtable

        ht = Me.getSelectItem()

        Select Case sendertag

            Case radtag1
                Me._subConditionData.絞込み条件１ = ht

            Case radtag2
                Me._subConditionData.絞込み条件２ = ht

            Case radtag3
                Me._subConditionData.絞込み条件３ = ht

            Case radtag4
                Me._subConditionData.絞込み条件４ = ht

            Case radtag5
                Me._subConditionData.絞込み条件５ = ht

            Case radtag6
                Me._subConditionData.絞込み条件６ = ht

            Case radtag7
                Me._subConditionData.絞込み条件７ = ht

            Case radtag8
                Me._subConditionData.絞込み条件８ = ht

            Case radtag9
                Me._subConditionData.条件使用履歴 = ht

        End Select

    End Sub

    ''' <summary>
    ''' Maps each row's key to 1 when the row is selected and to 0 otherwise. Example: with keys 10,
    ''' 20, 30 and one range at Row 1 with RowCount 2, rows 1 and 2 are collected and the result is
    ''' {10:0, 20:1, 30:1}.
    ''' </summary>
    Private Function getSelectItem() As Hashtable
        Dim i As Integer
        Dim ht As Hashtable
        Dim iText As Integer
        Dim onValue As Integer
        Dim loopcount As Integer = Me.spdList.ActiveSheet.RowCount
        Dim all_flg As Boolean = False
        ' GetSelections returns every selected range; when ranges overlap, the Contains check
        ' below keeps each row index only once.
        Dim _cr() As FarPoint.Win.Spread.Model.CellRange = Me.spdList.ActiveSheet.GetSelections
        Dim rowNoArray As ArrayList = New ArrayList

        rowNoArray.Clear()


        ' 選択行が選択されているか？
        For i = 0 To _cr.Length - 1

            Console.WriteLine("---------------------")
            Console.WriteLine("CellRangeクラスを利用")
            Console.WriteLine("---------------------")

            Console.WriteLine("選択された先頭行インデックス：" & _cr(i).Row.ToString)
            Console.WriteLine("選択された行数：" & _cr(i).RowCount.ToString)
            Console.WriteLine("選択された先頭列インデックス：" & _cr(i).Column.ToString)
            Console.WriteLine("選択された列数：" & _cr(i).ColumnCount.ToString)
            Console.WriteLine("")

            ' A range starting at row -1, as SelectAll_Click makes, stands for every row, so
            ' all_flg marks the whole list without listing rows.
            If _cr(i).Row = -1 Then

                ' 全てのフラグを立てる
                all_flg = True
            Else

                ' Covers the range's first row and the RowCount - 1 rows after it.
                For r As Integer = _cr(i).Row To _cr(i).Row + _cr(i).RowCount - 1
                    If Not (rowNoArray.Contains(r)) Then
                        ' 選択した対象を求める
                        rowNoArray.Add(r)
                    End If
                Next
            End If
        Next

        ' 選択された項目をhash化する
        ht = New Hashtable()

        With spdList.ActiveSheet
            For iText = 0 To .RowCount - 1

                ' Keys come from the hidden key column through TSCommon.NullToZero; they must be
                ' unique within a list, because Hashtable.Add throws on a repeated key.
                onValue = TSCommon.NullToZero(.GetText(iText, column.key))

                If all_flg Then
                    ' 一覧をすべて選択
                    ht.Add(onValue, 1)
                Else

                    If rowNoArray.Contains(iText) Then
                        ht.Add(onValue, 1)
                    Else

                        ht.Add(onValue, 0)
                    End If

                End If

            Next
        End With

        Return ht
    End Function

    ''' <summary>
    ''' Selects each row whose key maps to a non-zero value in ht; rows missing from ht or mapped to
    ''' 0 stay unselected. Ranges are added to whatever is already selected.
    ''' </summary>
    Private Sub setSelectItem(ByVal ht As Hashtable)
        Dim idx As Integer
        Dim done As Boolean
        Dim cVal As Integer
        Dim loadvalue As String
        Dim bufValue As Boolean
        With spdList.ActiveSheet
            For idx = 0 To .RowCount - 1

                loadvalue = .GetText(idx, column.defaultval).ToString
                ' bufValue is True for any default text other than "0".
                bufValue = CType(IIf(loadvalue.Equals("0"), False, True), Boolean)
                cVal = TSCommon.NullToZero(.GetText(idx, column.key))
                done = False

                ' Values are compared with Integer 0 through Equals, which matches the 0 and 1
                ' that getSelectItem stores.
                If ht.ContainsKey(cVal) Then
                    done = CType(IIf(ht.Item(cVal).Equals(0), False, True), Boolean)
                End If

                ' The outer test admits rows with a non-zero default, but only done leads to a
                ' selection, so the stored table alone decides which rows are selected.
                If bufValue OrElse done Then
                    If done Then

                        ' Adds a one-row selection at row idx, which getSelectItem later reads
                        ' back.
                        .AddSelection(idx, -1, 1, -1)
                    End If
                End If

            Next

        End With
    End Sub

    ''' <summary>
    ''' Reapplies the stored table for the tag; copyConditionG2L fills all nine tables at start-up,
    ''' so ht is set when a button is first checked.
    ''' </summary>
    Private Sub loadCodition(ByVal sendertag As String)
        Select Case sendertag

            Case radtag1
                Me.setSelectItem(Me._subConditionData.絞込み条件１)

            Case radtag2
                Me.setSelectItem(Me._subConditionData.絞込み条件２)

            Case radtag3
                Me.setSelectItem(Me._subConditionData.絞込み条件３)

            Case radtag4
                Me.setSelectItem(Me._subConditionData.絞込み条件４)

            Case radtag5
                Me.setSelectItem(Me._subConditionData.絞込み条件５)

            Case radtag6
                Me.setSelectItem(Me._subConditionData.絞込み条件６)

            Case radtag7
                Me.setSelectItem(Me._subConditionData.絞込み条件７)

            Case radtag8
                Me.setSelectItem(Me._subConditionData.絞込み条件８)

            Case radtag9
                Me.setSelectItem(Me._subConditionData.条件使用履歴)

        End Select

    End Sub

    ''' <summary>
    ''' Handles both the select-all and the clear button. The select-all range starts at row -1,
    ''' which getSelectItem treats as the whole list; after clearing there are no ranges, so the
    ''' next save maps every key to 0.
    ''' </summary>
    Private Sub SelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click, btnSelectCancel.Click
        Dim sheet As FarPoint.Win.Spread.SheetView = Me.spdList.ActiveSheet

        If sender Is btnSelectAll Then
            ' アクティブなセルをクリア
            sheet.ClearSelection()
            sheet.AddSelection(-1, -1, sheet.RowCount, sheet.ColumnCount - 1)
        Else
            ' アクティブなセルをクリア
            sheet.ClearSelection()
        End If

        sheet = Nothing
    End Sub

    ''' <summary>
    ''' Needs _tsMiniTest to be set first, as ShowForm does. It resets the spread, builds the
    ''' buttons and then fills the working copy, which the checked handler later loads from.
    ''' </summary>
    Public Sub InitForm()

        _tsConditionData = TSConditionData.GetInstance()
        _subConditionData = New subCondition()

        With Me.spdList
            ' The spread starts hidden, and loadSpdData shows it once a list is chosen.
            .FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)
            .Visible = False
        End With
        With Me.spdList.ActiveSheet
            '行数を設定する
            .RowCount = 0
            .SelectionStyle = FarPoint.Win.Spread.SelectionStyles.SelectionColors
            .SelectionBackColor = fenrorex.telmeRa.TSConstants.ListSelectionBackColor
            .SelectionForeColor = fenrorex.telmeRa.TSConstants.ListSelectionForeColor

            'ヘッダーを表示しない
            .ColumnHeader.Visible = False

            '行インデックスヘッダーを表示しない
            .RowHeader.Visible = False

            '列を自動生成しない
            .AutoGenerateColumns = False

            .DataAutoSizeColumns = False

            ' The key and default columns are hidden and only feed getSelectItem and
            ' setSelectItem.
            .Columns(CInt(column.key)).Visible = False
            .Columns(CInt(column.defaultval)).Visible = False

            ' The visible text column spans the spread's width less 5.
            .Columns(CInt(column.txt)).Width = CType(spdList.Size.Width - 5, Single)

            ' DataField ties each column to the DataTable field of that name; with
            ' AutoGenerateColumns off, only these three fields are bound.
            .Columns(CInt(column.key)).DataField = "番号"
            .Columns(CInt(column.txt)).DataField = "階層1"
            .Columns(CInt(column.defaultval)).DataField = "既定値"

        End With
        spdList.SetCursor(FarPoint.Win.Spread.CursorType.Normal, Cursors.Default)
        spdList.SetCursor(CType(3, FarPoint.Win.Spread.CursorType), Cursors.Default)
        Call Me.initJyokenButton()

        ' データをコピーして保持
        Call Me.copyConditionG2L()


    End Sub


End Class
