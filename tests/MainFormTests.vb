Imports System.Drawing
Imports System.IO
Imports System.Reflection

' Each test drives a new mainform through its buttons; its packing codes start with PK0019 and are
' removed before and after it.
Public Class MainFormTests
    Implements IDisposable

    ''' <summary>
    ''' Register's VALUES list and the expected "code|product|count" strings both rely on the
    ''' table's columns being in that order.
    ''' </summary>
    Const Table As String = "telranorTesterDB.telranorPKCodeTbl"
    ''' <summary>
    ''' xUnit makes a new instance for each test, so each test gets its own form.
    ''' </summary>
    Private ReadOnly form As New mainform()

    Public Sub New()
        ' Cleaning first as well means rows left by a run that stopped early cannot break inserts
        ' or searches.
        RemoveTestRows()
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Close()
        RemoveTestRows()
    End Sub

    Private Sub RemoveTestRows()
        ' This matches every code the tests use, since each one starts with PK0019.
        Query("DELETE FROM " & Table & " WHERE PKCode LIKE @p0", "PK0019%")
    End Sub

    Private Function Find(Of T As Control)(name As String) As T
        ' True also searches nested containers, and Single fails the test when the name is missing
        ' or repeated.
        Return CType(form.Controls.Find(name, True).Single(), T)
    End Function

    Private ReadOnly Property Grid As DataGridView
        Get
            Return Find(Of DataGridView)("dgvop1_data")
        End Get
    End Property

    ' The grid's rows, without the new-row line, as "packing|product|count".
    Private Function GridRows() As List(Of String)
        ' An empty cell joins as empty text, so a row without a packing code reads "|C-1|1".
        Return Grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).
            Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value))).ToList()
    End Function

    Private Function Rows(code As String) As List(Of String)
        ' Ordering by product keeps expectations stable, for example A-1 before B-1 for one code.
        Return Query("SELECT * FROM " & Table & " WHERE PKCode = @p0 ORDER BY ProdCode", code)
    End Function

    Private Function Click(button As String, ParamArray answers() As Object) As List(Of String)
        ' The answers go to the dialogs that the click opens, in order.
        Return Answer(Sub() Find(Of Button)(button).PerformClick(), answers)
    End Function

    Private Sub Register(code As String, product As String, count As Integer)
        ' Inserting directly skips the form's checks.
        Query("INSERT INTO " & Table & " VALUES (@p0, @p1, @p2)", code, product, count)
    End Sub

    Private Sub Search(code As String)
        ' Any message box that the search opens is cancelled.
        Find(Of TextBox)("txbop1_pk").Text = code
        Click("btnop1_search")
    End Sub

    <Fact>
    Public Sub StartSetsTitleAndIcon()
        Assert.EndsWith("PK Code Register Program Ver 1.0.0", form.Text)
        Assert.Equal(New Size(16, 16), form.Icon.Size)
    End Sub

    <Fact>
    Public Sub EnterInSearchBoxShowsEveryRowOfTheCode()
        Register("PK0019001", "A-1", 2)
        Register("PK0019001", "B-2", 5)
        Register("PK0019002", "C-3", 1)
        Dim box = Find(Of TextBox)("txbop1_pk")
        ' Lower case still finds the stored upper-case rows.
        box.Text = "pk0019001"
        ' OnKeyDown is protected, so reflection delivers Enter without needing focus, and the
        ' empty result means no message box opened.
        Dim onKeyDown = GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance)
        Assert.Empty(Answer(Sub() onKeyDown.Invoke(box, {New KeyEventArgs(Keys.Enter)})))

        ' PK0019002 is left out because the search matches the whole code, not a prefix.
        Assert.Equal({"PK0019001|A-1|2", "PK0019001|B-2|5"}, GridRows())
        ' After a search the first row is selected, which the delete tests rely on.
        Assert.True(Grid.Rows(0).Selected)
        Assert.Equal("", box.Text)
    End Sub

    <Fact>
    Public Sub SearchOfUnknownCodeWarns()
        Find(Of TextBox)("txbop1_pk").Text = "PK0019999"
        Assert.Equal({"존재하는 PK코드가 존재하지 않습니다. 먼저 등록하여 주십시오."}, Click("btnop1_search", DialogResult.OK))
        Assert.Empty(GridRows())
    End Sub

    <Fact>
    Public Sub RegisterStoresRowAndEmptiesFields()
        Find(Of TextBox)("txbop1_regpk").Text = "PK0019101"
        Find(Of TextBox)("txbop1_regpd").Text = "P-7"
        Find(Of NumericUpDown)("nudop1_regct").Value = 4
        Assert.Equal({"등록 완료하였습니다."}, Click("btnop1_reg", DialogResult.OK))

        Assert.Equal({"PK0019101|P-7|4"}, Rows("PK0019101"))
        Assert.Equal("", Find(Of TextBox)("txbop1_regpk").Text)
        Assert.Equal("", Find(Of TextBox)("txbop1_regpd").Text)
        ' The count returns to 1, not 0, and it is compared as Decimal because NumericUpDown.Value
        ' is Decimal.
        Assert.Equal(1D, Find(Of NumericUpDown)("nudop1_regct").Value)
    End Sub

    <Fact>
    Public Sub RegisterRefusesEmptyFieldWrongCodeAndRepeat()
        Register("PK0019102", "P-1", 1)
        Dim code = Find(Of TextBox)("txbop1_regpk")
        Find(Of TextBox)("txbop1_regpd").Text = "P-1"
        ' The code box is still empty, so the empty-field check comes before any format check.
        Assert.Equal({"비어있는 칸이 존재합니다. 값을 입력해주세요."}, Click("btnop1_reg", DialogResult.OK))
        code.Text = "PK0029102"
        ' PK0029102 lacks the "PK001" start, while PK0019102 has it.
        Assert.Equal({"PK 코드 양식에 맞지 않는 코드 번호입니다. PK 코드는 앞자리가 ""PK001"" 로 시작됩니다."}, Click("btnop1_reg", DialogResult.OK))
        code.Text = "PK0019102"
        ' A code and product pair that is already stored is refused.
        Assert.Equal({"PK 코드를 등록하지 못했습니다."}, Click("btnop1_reg", DialogResult.OK))

        Assert.Empty(Rows("PK0029102"))
        Assert.Equal({"PK0019102|P-1|1"}, Rows("PK0019102"))
    End Sub

    <Fact>
    Public Sub DeleteRowRemovesSelectedRow()
        Register("PK0019201", "A-1", 1)
        Register("PK0019201", "B-1", 1)
        Search("PK0019201")
        ' The search selected row 0, so A-1 is the row removed.
        Assert.Equal({"선택한 행을 삭제하시겠습니까?", "데이터를 삭제하였습니다."},
                     Click("btnop1_del1", DialogResult.OK, DialogResult.OK))

        Assert.Equal({"PK0019201|B-1|1"}, Rows("PK0019201"))
        Assert.Equal({"PK0019201|B-1|1"}, GridRows())

        ' A row typed into the grid without a packing code only leaves the grid.
        Grid.Rows.Add(Nothing, "C-1", "1")
        ' Clearing first leaves only the typed row selected, so the delete acts on that row alone.
        Grid.ClearSelection()
        Grid.Rows(1).Selected = True
        Assert.Equal({"선택한 행을 삭제하시겠습니까?", "데이터를 삭제하였습니다."},
                     Click("btnop1_del1", DialogResult.OK, DialogResult.OK))
        Assert.Equal({"PK0019201|B-1|1"}, GridRows())
    End Sub

    <Fact>
    Public Sub DeleteAllRemovesEveryRowOfTheCode()
        Register("PK0019202", "A-1", 1)
        Register("PK0019202", "B-1", 1)
        Register("PK0019203", "A-1", 1)
        Search("PK0019202")
        ' Only rows of the searched code are removed, so PK0019203 stays.
        Assert.Equal({"해당 코드 번호를 전체 삭제하시겠습니까?", "정말 삭제하시겠습니까?", "데이터를 삭제하였습니다."},
                     Click("btnop1_del2", DialogResult.OK, DialogResult.OK, DialogResult.OK))

        Assert.Empty(Rows("PK0019202"))
        Assert.Single(Rows("PK0019203"))
        Assert.Empty(GridRows())
    End Sub

    <Fact>
    Public Sub DeletesNeedSelectedRowAndConfirmation()
        ' With an empty grid nothing is selected, and both delete buttons warn before asking for
        ' any confirmation.
        Assert.Equal({"선택한 행이 없습니다."}, Click("btnop1_del1", DialogResult.OK))
        Assert.Equal({"선택한 행이 없습니다."}, Click("btnop1_del2", DialogResult.OK))
        Register("PK0019204", "A-1", 1)
        Search("PK0019204")
        ' Cancelling the only confirmation, or the second one, stops each delete.
        Click("btnop1_del1", DialogResult.Cancel)
        Click("btnop1_del2", DialogResult.OK, DialogResult.Cancel)
        Assert.Single(Rows("PK0019204"))
        Assert.Single(GridRows())
    End Sub

    <Fact>
    Public Sub ResetEmptiesGridAndFields()
        Register("PK0019205", "A-1", 1)
        Search("PK0019205")
        Find(Of TextBox)("txbop1_pk").Text = "PK0019"
        Find(Of TextBox)("txbop1_regpk").Text = "PK0019206"
        Find(Of TextBox)("txbop1_regpd").Text = "A-2"
        Click("btnop_reset")

        Assert.Empty(GridRows())
        ' The count field is left out: Mono's NumericUpDown puts its value back when its text is emptied.
        For Each name In {"txbop1_pk", "txbop1_regpk", "txbop1_regpd"}
            Assert.Equal("", Find(Of TextBox)(name).Text)
        Next
        Assert.Same(Find(Of TextBox)("txbop1_pk"), form.ActiveControl)
    End Sub

    <Fact>
    Public Sub ExcelLoadFillsOneRowPerProduct()
        Dim sheet = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "load.xlsx")
        ' The path fills the file dialog, and then OK closes the completion box; load.xlsx must
        ' sit beside the test binaries.
        Assert.Equal({"불러오기 완료!"}, Click("btnop1_load", sheet, DialogResult.OK))
        Assert.Equal({"PK0019301|PA|2", "PK0019301|P-B|5", "PK0019302|P-C|1"}, GridRows())
    End Sub

    <Fact>
    Public Sub ExcelLoadOfBrokenFileShowsError()
        Dim broken = Path.Combine(Path.GetTempPath(), "broken.xlsx")
        ' This text cannot be read as a workbook, so exactly one box shows the error prefix.
        File.WriteAllText(broken, "not a workbook")
        Assert.StartsWith("오류 발생: ", Assert.Single(Click("btnop1_load", broken, DialogResult.OK)))
    End Sub

    <Fact>
    Public Sub SaveStoresNewCodesGreenAndSkipsKnownCodesRed()
        Register("PK0019401", "OLD", 1)
        ' This code is already stored, so the row is skipped and coloured red, and the OLD row
        ' stays.
        Grid.Rows.Add("PK0019401", "A-1", "1")
        Grid.Rows.Add("PK0019402", "A-1", "2")
        Grid.Rows.Add("PK0019402", "B-1", "3")
        ' A save that meets no failure opens no message box at all.
        Assert.Empty(Click("btnop1_save"))

        ' Take(3) leaves out the new-row line.
        Assert.Equal({Color.Red, Color.Green, Color.Green}, Grid.Rows.Cast(Of DataGridViewRow).Take(3).Select(Function(r) r.DefaultCellStyle.BackColor))
        Assert.Equal({"PK0019401|OLD|1"}, Rows("PK0019401"))
        Assert.Equal({"PK0019402|A-1|2", "PK0019402|B-1|3"}, Rows("PK0019402"))
    End Sub

    <Fact>
    Public Sub SaveStopsAtFirstFailedInsert()
        Grid.Rows.Add("PK0019403", "A-1", "1")
        ' This row has the same code and product as the row above, so the second insert fails
        ' after the first is stored.
        Grid.Rows.Add("PK0019403", "A-1", "2")
        Grid.Rows.Add("PK0019404", "A-1", "1")
        Assert.Equal({"PK 코드를 등록하지 못했습니다."}, Click("btnop1_save", DialogResult.OK))

        Assert.Equal({"PK0019403|A-1|1"}, Rows("PK0019403"))
        Assert.Empty(Rows("PK0019404"))
        Assert.NotEqual(Color.Green, Grid.Rows(1).DefaultCellStyle.BackColor)

        ' A retry checks each code again, so the rows of PK0019403 are not inserted twice.
        Assert.Empty(Click("btnop1_save"))
        ' PK0019404, which the first save never reached, is stored now.
        Assert.Equal({"PK0019404|A-1|1"}, Rows("PK0019404"))
    End Sub
End Class
