Imports Microsoft.Office.Interop

Public Class mainform
    Const ColumnCount As Byte = 3 ' 한 행이 3개의 열로 구성되어 있음.
    Const PKCodeCheck As String = "PK001" ' Excel 을 읽을때 PK코드에 대해서 앞에서 5자리 가 이 값과 같지 않으면 경고 메시지

    ''' <summary>
    ''' CheckedCode and CheckedCodeIsNew hold the last checked packing code and whether it is not
    ''' in the table yet; each save click starts them afresh.
    ''' </summary>
    Dim CheckedCodeIsNew As Boolean = False
    Dim CheckedCode As String = String.Empty


    ' TextBox에 엔터입력 시 검색 버튼 클릭과 같은 작동.
    Private Sub txbop1_pk_KeyDown(sender As Object, e As KeyEventArgs) Handles txbop1_pk.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnop1_search_Click(sender, New EventArgs())
        End If
    End Sub
    ' 검색 버튼
    Private Sub btnop1_search_Click(sender As Object, e As EventArgs) Handles btnop1_search.Click
        'PK 코드 검색 버튼 클릭시 일어나는 이벤트 함수
        PKCode_Search(UCase(txbop1_pk.Text)) ' PK 코드 검색은 항상 대문자로 입력해야하므로 Ucase를 취해준다.
    End Sub

    Private Sub PKCode_Search(ByVal searchtxt As String)
        dgvop1_data.Rows.Clear()
        'PK 코드 검색 버튼 클릭시 실행되는 함수
        'SQL 에서 원하는 코드와 부합하는 코드가 있는지 검색하고 존재한다면 해당 코드에 대한 모든 정보를 출력
        Dim sql As String = "SELECT * " &
                            "FROM telranorTesterDB.telranorPKCodeTbl " &
                            "WHERE PKCode = '" & SqlText(searchtxt) & "'"
        Dim valueCount As Byte = DBQueryReader(sql) ' sqlDataQuery 의 행 열 개수를 파악하는 함수
        Dim valueIndex As Byte = 0

        If Not valueCount = 0 Then
            '검색어 존재시
            Dim lastColumn As Byte = ColumnCount - 1
            ' valueCount counts single values, three per record. For example, 6 values give 2
            ' records, so lastRecord is 1. As a Byte it holds at most 255 values, which is 85
            ' records.
            Dim lastRecord As Byte = valueCount / ColumnCount - 1
            For n = 0 To lastRecord
                Dim RowValue(lastColumn) As String
                For i = 0 To lastColumn
                    RowValue(i) = sqlDataQuery(valueIndex) ' DBQueryReader함수를 이용해서 sqlDataQuery 변수에 테이블 값이 들어있음.
                    valueIndex += 1
                Next
                dgvop1_data.Rows.Add(RowValue)
            Next
            dgvop1_data.ClearSelection()
            ' The first row is selected so that both delete buttons have a target right after a
            ' search.
            dgvop1_data.Rows(0).Selected = True
            txbop1_pk.Text = String.Empty
        Else
            MsgBox("존재하는 PK코드가 존재하지 않습니다. 먼저 등록하여 주십시오.", vbExclamation + vbOKOnly)
        End If

    End Sub

    Private Sub btnop1_del1_Click(sender As Object, e As EventArgs) Handles btnop1_del1.Click
        ' dgv 선택한 행 찾기.
        If dgvop1_data.SelectedRows.Count > 0 AndAlso Not dgvop1_data.SelectedRows(0).IsNewRow Then
            Dim result As MsgBoxResult
            result = MsgBox("선택한 행을 삭제하시겠습니까?", vbCritical + vbQuestion + vbOKCancel)
            If result = vbOK Then
                PKCode_RowDel()
            End If
        Else
            MsgBox("선택한 행이 없습니다.", vbExclamation + vbOKOnly)
        End If
    End Sub

    Private Sub PKCode_RowDel()
        ' DataGridView에서 선택한 데이터 대해서 삭제
        Dim sql As String = "DELETE FROM telranorTesterDB.telranorPKCodeTbl " &
                            "WHERE PKCode = '" & SqlText(dgvop1_data.SelectedRows(0).Cells(0).Value) & "' AND " &
                            "ProdCode = '" & SqlText(dgvop1_data.SelectedRows(0).Cells(1).Value) & "'"

        If DBCommand(sql) Then ' DBCommand 함수를 이용해서 데이터 삭제.
            dgvop1_data.Rows.Remove(dgvop1_data.SelectedRows(0))
            MsgBox("데이터를 삭제하였습니다.", vbInformation + vbOKOnly)
        Else
            MsgBox("데이터를 삭제하지 못하였습니다.", vbCritical + vbOKOnly)
        End If

    End Sub

    Private Sub btnop1_del2_Click(sender As Object, e As EventArgs) Handles btnop1_del2.Click
        ' dgv 선택한 행 찾기.
        If dgvop1_data.SelectedRows.Count > 0 AndAlso Not dgvop1_data.SelectedRows(0).IsNewRow Then
            Dim result As MsgBoxResult
            result = MsgBox("해당 코드 번호를 전체 삭제하시겠습니까?", vbCritical + vbQuestion + vbOKCancel)
            If result = vbOK Then
                result = MsgBox("정말 삭제하시겠습니까?", vbCritical + vbOKCancel)
                If result = vbOK Then
                    PKCode_AllDel()
                End If
            End If
        Else
            MsgBox("선택한 행이 없습니다.", vbExclamation + vbOKOnly)
        End If
    End Sub

    Private Sub PKCode_AllDel()
        Dim sql As String = "DELETE FROM telranorTesterDB.telranorPKCodeTbl " &
                            "WHERE PKCode = '" & SqlText(dgvop1_data.SelectedRows(0).Cells(0).Value) & "'"

        If DBCommand(sql) Then ' DBCommand 함수를 이용해서 데이터 삭제.
            ' Only that code's rows leave the grid; rows of other codes loaded from Excel stay.
            Dim pkCode As String = dgvop1_data.SelectedRows(0).Cells(0).Value
            For i = dgvop1_data.RowCount - 2 To 0 Step -1
                If dgvop1_data.Rows(i).Cells(0).Value = pkCode Then
                    dgvop1_data.Rows.RemoveAt(i)
                End If
            Next
            MsgBox("데이터를 삭제하였습니다.", vbInformation + vbOKOnly)
        Else
            MsgBox("데이터를 삭제하지 못하였습니다.", vbCritical + vbOKOnly)
        End If
    End Sub

    Private Sub mainform_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "WELNODEX PK Code Register Program Ver 1.0.0"
    End Sub

    ' 직접 등록 칸
    Private Sub btnop1_reg_Click(sender As Object, e As EventArgs) Handles btnop1_reg.Click
        ' The count Text is checked because the reset button empties it while Value stays set.
        If String.IsNullOrWhiteSpace(txbop1_regpk.Text) Or
            String.IsNullOrWhiteSpace(txbop1_regpd.Text) Or
            String.IsNullOrWhiteSpace(nudop1_regct.Text) Then

            MsgBox("비어있는 칸이 존재합니다. 값을 입력해주세요.", vbOKOnly + vbCritical)
        Else
            ' The text box forces upper case, so typed lower-case codes still match.
            If Mid(txbop1_regpk.Text, 1, 5) = PKCodeCheck Then ' 패킹코드가 PK001로 시작하는가?
                Me.PKCode_Register() '데이터 전송
            Else
                MsgBox("PK 코드 양식에 맞지 않는 코드 번호입니다. PK 코드는 앞자리가 ""PK001"" 로 시작됩니다.", vbExclamation + vbOKOnly)
            End If
        End If
    End Sub

    Private Sub PKCode_Register()
        '데이터 전송
        Dim sql As String = "INSERT INTO telranorTesterDB.telranorPKCodeTbl " &
                            "VALUES ('" & SqlText(txbop1_regpk.Text) & "','" & SqlText(txbop1_regpd.Text) & "'," & nudop1_regct.Value & ")"
        If DBCommand(sql) Then ' 데이터 추가 에러 확인.
            txbop1_regpk.Text = String.Empty
            txbop1_regpd.Text = String.Empty
            nudop1_regct.Value = 1
            MsgBox("등록 완료하였습니다.", vbOKOnly + vbInformation)
        Else
            MsgBox("PK 코드를 등록하지 못했습니다.", vbOKOnly + vbCritical)
        End If
    End Sub

    Private Sub btnop_reset_Click(sender As Object, e As EventArgs) Handles btnop_reset.Click
        dgvop1_data.Rows.Clear()
        txbop1_pk.Text = String.Empty
        txbop1_regpk.Text = String.Empty
        txbop1_regpd.Text = String.Empty
        nudop1_regct.Text = String.Empty
        txbop1_pk.Focus()
    End Sub

    Private Sub btnop1_load_Click(sender As Object, e As EventArgs) Handles btnop1_load.Click
        Dim ofdExcel As New OpenFileDialog()
        ofdExcel.Filter = "Excel Files|*.xls;*.xlsx"
        ofdExcel.Title = "엑셀 파일 불러오기"
        ofdExcel.Multiselect = False ' 여러 파일 선택 허용 여부

        If ofdExcel.ShowDialog() = DialogResult.OK Then
            ExcelLoad(ofdExcel.FileName)
        End If
    End Sub


    ''' Excel 전용 함수
    Private Sub ExcelLoad(ByVal filePath As String)
        Dim app As New Excel.Application()
        Dim workbook As Excel.Workbook = Nothing
        Dim worksheet As Excel.Worksheet = Nothing

        Try
            workbook = app.Workbooks.Open(filePath) ' 워크북 오픈
            worksheet = workbook.Sheets(1) ' 시트 선택 (예: 첫 번째 시트)

            dgvop1_data.Rows.Clear()

            ' Data starts on sheet row 3 and ends at the first blank cell in column D.
            Dim row As Integer = 3

            While worksheet.Range("D" & row).Value IsNot Nothing
                Dim pcode As String = worksheet.Range("D" & row).Value.ToString()
                ' Product groups start at column 7 and take three columns each: the product code
                ' at col and the quantity at col + 2. At most 8 groups are read, up to column 28,
                ' and reading stops at the first empty product cell.
                Dim col As Byte = 7
                Dim rowData(2) As Object
                For i = 0 To 7
                    If worksheet.Cells(row, col).Value IsNot Nothing Then
                        rowData(0) = pcode.Replace(" ", "").Replace(vbTab, "")
                        rowData(1) = worksheet.Cells(row, col).Value.ToString().Replace(" ", "").Replace(vbTab, "")
                        ' An empty quantity cell makes Value Nothing, so ToString throws. The
                        ' Catch then ends the load, and rows added so far stay in the grid.
                        rowData(2) = worksheet.Cells(row, col + 2).Value.ToString().Trim().Replace(" ", "").Replace(vbTab, "")
                        dgvop1_data.Rows.Add(rowData)
                        col += 3
                    Else
                        Exit For
                    End If
                Next
                row += 1
            End While
            MsgBox("불러오기 완료!", vbOKOnly + vbInformation)
        Catch ex As Exception
            MessageBox.Show("오류 발생: " & ex.Message)
        Finally ' Excel 정리(창 닫기 및 메모리 해제)
            ' Close the workbook and quit Excel before releasing the COM objects, in reverse order
            ' of creation, so no Excel process is left running.
            If workbook IsNot Nothing Then
                workbook.Close(False)
            End If
            app.Quit()
            ReleaseObject(worksheet)
            ReleaseObject(workbook)
            ReleaseObject(app)
        End Try
    End Sub

    ''' Excel 전용 함수
    Private Sub ReleaseObject(ByVal obj As Object)
        ' A Nothing argument (the workbook never opened) throws and lands in Catch, so the
        ' remaining releases still run.
        Try
            ' COM 객체 해제 시도
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            ' Garbage Collection 수행
            GC.Collect()
        End Try
    End Sub

    Private Sub btnop1_save_Click(sender As Object, e As EventArgs) Handles btnop1_save.Click
        ' Excel 파일 불러와서 DB에 저장
        CheckedCode = String.Empty
        CheckedCodeIsNew = False
        For i = 0 To dgvop1_data.RowCount - 2
            Dim setCode As String = dgvop1_data.Rows(i).Cells(0).Value
            ' The check runs only when the packing code changes from the row before, and it runs
            ' before that code's first insert. Later rows of the same code therefore reuse the
            ' first answer, so the whole group is saved even though the code exists by then.
            If setCode <> CheckedCode Then
                CheckedCode = setCode
                If Me.PKCodeCompare(setCode) Then
                    CheckedCodeIsNew = True
                Else
                    CheckedCodeIsNew = False
                End If
            End If
            If CheckedCodeIsNew Then
                If PKCode_ExcelSave(i) Then
                    ' The first failed insert ends the run. That row and all rows after it keep
                    ' their colour, and rows saved before it stay in the table.
                    Exit Sub
                End If
                dgvop1_data.Rows(i).DefaultCellStyle.BackColor = Color.Green
            Else
                dgvop1_data.Rows(i).DefaultCellStyle.BackColor = Color.Red
            End If
        Next
    End Sub

    Private Function PKCode_ExcelSave(ByVal n As Integer) As Boolean
        Dim exSQL As String = "INSERT INTO telranorTesterDB.telranorPKCodeTbl " &
                            "VALUES ('" & SqlText(dgvop1_data.Rows(n).Cells(0).Value) & "','" &
                            SqlText(dgvop1_data.Rows(n).Cells(1).Value) & "','" &
                            SqlText(dgvop1_data.Rows(n).Cells(2).Value) & "')"
        If Not DBCommand(exSQL) Then ' 데이터 추가 에러 확인.
            MsgBox("PK 코드를 등록하지 못했습니다.", vbOKOnly + vbCritical)
            ' True means the insert failed and the caller must stop.
            Return True
        End If
        Return False
    End Function

    Private Function PKCodeCompare(ByVal setCode As String) As Boolean
        Dim sql As String = "SELECT 1 FROM telranorTesterDB.telranorPKCodeTbl " &
                                "WHERE PKCode = '" & SqlText(setCode) & "' LIMIT 1"
        ' True means the code is not in the table yet and may be saved.
        If String.IsNullOrWhiteSpace(DBQueryScalar(sql)) Then
            Return True
        Else
            Return False
        End If
    End Function

    ' SQL 문자열 리터럴에 넣을 값의 따옴표와 역슬래시 처리
    Private Function SqlText(ByVal value As Object) As String
        ' Nothing becomes an empty string.
        Return Convert.ToString(value).Replace("\", "\\").Replace("'", "''")
    End Function
End Class
