Imports System.IO
Imports Xunit
Imports fenrorex.minoLio
Imports fenrorex.telmeRa

''' <summary>Save, open and delete a test (frmSave), 書式設定 (frmPageSetting), 各種設定 (frmCommonSetting).</summary>
Public Class SaveAndSettingsTests

    ''' <summary>
    ''' Controls.Find searches nested containers too and this takes the first match. An unknown name
    ''' throws, because Find returns an empty array.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Clicks after the modal helper's tick returns, so that message boxes the click opens get answered.</summary>
    Private Shared Sub Click(ByVal f As Form, ByVal name As String)
        ' The button is looked up now, so a wrong name fails in the caller. Only the click itself
        ' is posted to the form's queue.
        f.BeginInvoke(New MethodInvoker(AddressOf Find(Of Button)(f, name).PerformClick))
    End Sub

    ''' <summary>A test from the sample book, with the conditions the wizard stores for an installed book.</summary>
    Private Shared Function MakeTest() As TSMiniTestCreator
        ' Everything set here lives in shared singletons (common settings, purpose type, condition
        ' data). MakeTest must therefore run before any code that reads the current test or its
        ' conditions.
        TSCommonSetting.GetInstance.ReadCondition(TSConstants.CommonSettingFilePathType.user)
        TSCommon.purposeType = TSConstants.TestType.Id.miniTestNomal
        Dim ctrl As New TSConditionDataCtrl
        ctrl.clearCondition()
        ctrl.initCondition()
        With TSConditionData.GetInstance
            .科目 = TSConstants.Subject.Id.english
            .書籍コード = "0001"
            .書籍バージョン = "001"
            .書籍名 = "サンプル英文法ドリル"
            .書籍インストール先 = True
            .目的 = TSConstants.TestType.Id.miniTestNomal
            ' The range is pages 10 to 15, with every matching question, a total of 3, and one
            ' class. The opening test later expects ページ指定 and end page "15" to come back from the
            ' saved file.
            .出題範囲指定方法 = TSConstants.conditionWay_range.ページ指定
            .ページ開始1 = "10"
            .ページ終了1 = "15"
            .出題数指定方法 = TSConstants.conditionWay_volume.All
            .総出題数 = 3
            .クラス数 = 1
        End With
        ' Both the book load and CreateMiniTest are asserted, so a missing sample install fails
        ' here rather than inside a dialog.
        Assert.True(TSMiniTestFiles.GetInstance.LoadFiles(TSConstants.Subject.Id.english, "0001", "001", True))
        Dim creator As TSMiniTestCreator = TSMiniTestCreator.GetInstance
        Assert.True(creator.CreateMiniTest())
        Return creator
    End Function

    Private Shared Sub SaveAs(ByVal name As String)
        Dim creator As TSMiniTestCreator = MakeTest()
        ' The callback fills in the name and queues the Save click. Save on a new frmSave then
        ' blocks in its dialog until the helper drives it.
        Using m As New Modal()
            m.OnForm(Of frmSave)(Sub(f)
                                     Find(Of TextBox)(f, "txtPath").Text = name
                                     Click(f, "btnSave")
                                 End Sub)
            ' The data comes from the same creator singleton that MakeTest filled.
            Assert.True(New frmSave().Save(frmSave.dialogMode.save, creator.OutputMondaiData, creator.OutputSetusmonData, creator.ClassName))
        End Using
    End Sub

    ''' <summary>Opens the open dialog, picks the row named name, types typed (or name) and runs the given button.</summary>
    Private Shared Function OpenDialog(ByVal name As String, ByVal button As String, ByRef listed As Integer, Optional ByVal typed As String = Nothing) As Boolean
        ' rows stays -1 if the click throws. failure carries the exception out of the UI callback
        ' so it can be rethrown on the test thread after the dialog is gone.
        Dim rows As Integer = -1, failure As Exception = Nothing
        Using m As New Modal()
            m.OnForm(Of frmSave)(Sub(f)
                                     Dim sheet As FarPoint.Win.Spread.SheetView = Find(Of FarPoint.Win.Spread.FpSpread)(f, "spdSave").ActiveSheet
                                     Dim i As Integer = sheet.GetDataView(False).ToTable.AsEnumerable.ToList.FindIndex(Function(r) CStr(r("保存名")) = name)
                                     sheet.SetActiveCell(i, 0)
                                     ' typed lets a test put a name in the text box that differs
                                     ' from the selected row, which is how the typed-name delete
                                     ' test separates the two.
                                     Find(Of TextBox)(f, "txtPath").Text = If(typed, name)
                                     ' The click is posted, so message boxes it raises are
                                     ' answered by the helper. RowCount is read straight after the
                                     ' click, so it shows the list as it is after a delete.
                                     f.BeginInvoke(New MethodInvoker(Sub()
                                                                         Try
                                                                             Find(Of Button)(f, button).PerformClick()
                                                                             rows = sheet.RowCount
                                                                         Catch ex As Exception
                                                                             failure = ex
                                                                         End Try
                                                                         ' Open may already have closed the form. Otherwise
                                                                         ' closing it here ends the modal Open call so the
                                                                         ' test cannot hang.
                                                                         If f.Visible Then f.Close()
                                                                     End Sub))
                                 End Sub)
            ' Assigning to the function name sets the return value while still letting Using
            ' dispose the helper before the failure check.
            OpenDialog = New frmSave().Open(frmSave.dialogMode.open)
        End Using
        If failure IsNot Nothing Then Throw failure
        ' listed is only written when no exception was captured.
        listed = rows
    End Function

    ''' <summary>
    ''' Saved tests sit in the mini-test question folder of book 0001, version 001. The first test
    ''' expects two _save files after a single save.
    ''' </summary>
    Private Shared Function SavedFiles() As String()
        Return Directory.GetFiles(TSCommon.QuestionFolderPath(True, TSConstants.Subject.Id.english, "0001", "001", TSConstants.TestType.Id.miniTestNomal), "*_save*.xml")
    End Function

    <Fact>
    Public Sub SavedTestIsListedAndOpensWithItsQuestionsAndConditions()
        EditorData.Install()
        SaveAs("小テスト1")
        ' The question numbers of the first output set are captured before reopening, so they can
        ' be compared with what Open restores.
        Dim saved As String() = TSMiniTestCreator.GetInstance.OutputMondaiData(1).AsEnumerable.Select(Function(r) CStr(r("問題番号"))).ToArray
        Assert.Equal(2, SavedFiles.Length)

        ' The condition data goes through clearCondition and initCondition before opening, so the
        ' checks below test what Open restores, not what MakeTest left.
        Dim ctrl As New TSConditionDataCtrl
        ctrl.clearCondition()
        ctrl.initCondition()
        Dim listed As Integer
        Assert.True(OpenDialog("小テスト1", "btnOpen", listed))
        Assert.Equal(1, listed)
        Assert.Equal(saved, TSMiniTestCreator.GetInstance.OutputMondaiData(1).AsEnumerable.Select(Function(r) CStr(r("問題番号"))).ToArray)
        Assert.Equal(TSConstants.conditionWay_range.ページ指定, TSConditionData.GetInstance.出題範囲指定方法)
        Assert.Equal("15", CStr(TSConditionData.GetInstance.ページ終了1))
        Assert.True(TSMiniTestFiles.GetInstance.MondaiData.Data.Rows.Count > 0)
    End Sub

    <Fact>
    Public Sub DeletedTestLeavesNeitherFilesNorRow()
        EditorData.Install()
        SaveAs("消す")
        Dim listed As Integer
        ' The test expects Open to return False when the dialog ends in a delete. Afterwards the
        ' list is empty and no saved files remain.
        Assert.False(OpenDialog("消す", "btnDelete", listed))
        Assert.Equal(0, listed)
        Assert.Empty(SavedFiles)
    End Sub

    <Fact>
    Public Sub DeleteTakesTheTestWhoseNameIsTypedNotTheActiveRow()
        EditorData.Install()
        SaveAs("A")
        SaveAs("B")
        Dim listed As Integer
        ' Row A is active but B is typed. The test expects B to be removed, leaving one row named
        ' A.
        Assert.False(OpenDialog("A", "btnDelete", listed, "B"))
        Assert.Equal(1, listed)
        Assert.Equal({"A"}, TSSaveOpenMiniTest.GetInstance.SaveList.AsEnumerable.Select(Function(r) CStr(r("保存名"))).ToArray)
    End Sub

    <Fact>
    Public Sub PageSettingIsWrittenAndShownOnReopenWithTheThemeList()
        Dim appData As String = EditorData.Install()
        Using m As New Modal()
            m.OnForm(Of frmPageSetting)(Sub(f)
                                            Find(Of RadioButton)(f, "rdo_PageSize_B4").Checked = True
                                            ' Selected value 2 for the top margin is expected in
                                            ' the 余白(上) element. In the XML element name the
                                            ' parentheses are encoded as _x0028_ and _x0029_.
                                            Find(Of ComboBox)(f, "cmb_UnfilledSp_Top").SelectedValue = 2
                                            Click(f, "btn_Save")
                                        End Sub)
            ' ShowForm is expected to return True after Save and False after Cancel, as the reopen
            ' below relies on.
            Assert.True(New frmPageSetting().ShowForm())
        End Using
        Assert.True(File.Exists(Path.Combine(appData, "theme.xml")))
        Assert.Contains("<余白_x0028_上_x0029_>2</余白_x0028_上_x0029_>", File.ReadAllText(Path.Combine(appData, "pageSetting.xml")))

        ' The second pass only reads what the form shows on load and then cancels, so nothing is
        ' written again.
        Dim top As Object = Nothing, b4 As Boolean, themes As Integer
        Using m As New Modal()
            m.OnForm(Of frmPageSetting)(Sub(f)
                                            top = Find(Of ComboBox)(f, "cmb_UnfilledSp_Top").SelectedValue
                                            b4 = Find(Of RadioButton)(f, "rdo_PageSize_B4").Checked
                                            themes = Find(Of FarPoint.Win.Spread.FpSpread)(f, "spdList").ActiveSheet.RowCount
                                            Click(f, "btn_Cancel")
                                        End Sub)
            Assert.False(New frmPageSetting().ShowForm())
        End Using
        Assert.Equal(2, top)
        Assert.True(b4)
        Assert.True(themes > 0)
    End Sub

    <Fact>
    Public Sub CommonSettingIsWrittenAndShownOnReopen()
        Dim appData As String = EditorData.Install()
        ' Message boxes raised during this save are answered Yes instead of OK.
        Using m As New Modal(DialogResult.Yes)
            m.OnForm(Of frmCommonSetting)(Sub(f)
                                              Find(Of TextBox)(f, "txt_NameAndClass").Text = "3年A組"
                                              Find(Of RadioButton)(f, "rdo_AnswerColor_Red").Checked = True
                                              ' The word-processor choice picked here is expected
                                              ' to be stored as value 2 in ワープロソフト.
                                              Find(Of RadioButton)(f, "rdo_WordPro_Ititaroh").Checked = True
                                              Click(f, "btn_Save")
                                          End Sub)
            Assert.True(New frmCommonSetting().ShowForm())
        End Using
        Dim xml As String = File.ReadAllText(Path.Combine(appData, "setting.xml"))
        Assert.Contains("<氏名クラス内容>3年A組</氏名クラス内容>", xml)
        Assert.Contains("<ワープロソフト>2</ワープロソフト>", xml)

        Dim text As String = Nothing, red As Boolean
        Using m As New Modal()
            m.OnForm(Of frmCommonSetting)(Sub(f)
                                              text = Find(Of TextBox)(f, "txt_NameAndClass").Text
                                              red = Find(Of RadioButton)(f, "rdo_AnswerColor_Red").Checked
                                              Click(f, "btn_Cancel")
                                          End Sub)
            Assert.False(New frmCommonSetting().ShowForm())
        End Using
        Assert.Equal("3年A組", text)
        Assert.True(red)
    End Sub

    <Fact>
    Public Sub ClassNameLineKeepsItsLastTextOver70Bytes()
        EditorData.Install()
        Dim kept As String = Nothing
        Using m As New Modal(DialogResult.OK)
            m.OnForm(Of frmCommonSetting)(Sub(f)
                                              Dim box As TextBox = Find(Of TextBox)(f, "txt_NameAndClass")
                                              ' Counted at two bytes each, 35 full-width
                                              ' characters make exactly 70 bytes. Adding "a" makes
                                              ' 71, and the box is expected to refuse that edit
                                              ' and keep the 70-byte text.
                                              box.Text = New String("あ"c, 35)
                                              box.Text = New String("あ"c, 35) & "a"
                                              kept = box.Text
                                              Click(f, "btn_Cancel")
                                          End Sub)
            ' Call is needed to run a method on a New expression as a statement. The result is
            ' ignored because only the kept text is checked.
            Call New frmCommonSetting().ShowForm()
        End Using
        Assert.Equal(New String("あ"c, 35), kept)
    End Sub

End Class
