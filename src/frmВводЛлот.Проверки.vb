Partial Public Class frmВводЛлот
    Inherits System.Windows.Forms.Form
    '  ПРЕДНАЗНАЧЕНИЕ - форма создания лотов ЛПУ
    ' ********************************************************************************

    Friend WithEvents dtGrid As System.Windows.Forms.DataGridView
    Friend WithEvents cmbox_Ed As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Sets the three price columns of one unit suffix to 0.0 in every grid row. The suffix comes
    ''' from the price-unit combo box, so the columns of the other unit are not touched.
    ''' </summary>
    Private Sub m_ПочиститьСтолбцыНеИспольз()
        ' почистить столбцы (0) в строках, где они не используются
        Try
            ' With no unit chosen there is no suffix to build column names from, so no cell is
            ' changed.
            If IsNothing(cmbox_Ed.SelectedItem) Then Exit Sub

            ' Only the exact text "За единицу" picks the "лот" suffix, and any other item picks
            ' "ед". For example, "За единицу" zeroes Цена_нач_ставка_лот, Цена_начальная_лот and
            ' Цена_аукциона_лот.
            Dim strEd As String = IIf(cmbox_Ed.SelectedItem.ToString = "За единицу", "лот", "ед") 'лотах или гектарах

            For i = 0 To dtGrid.Rows.Count - 1
                For Each colName As String In {"Цена_нач_ставка_" & strEd, _
                                "Цена_начальная_" & strEd, "Цена_аукциона_" & strEd}
                    dtGrid.Rows(i).Cells(colName).Value = 0.0
                Next
            Next
        Catch ex As Exception
            ' A missing column or other failure shows a message instead of propagating, and rows
            ' already processed keep their zeros.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибки")
        End Try
    End Sub
    Private Sub txtbox_NumLot_Leave(sender As Object, e As EventArgs) Handles txtbox_NumLot.Leave  'номер лота
        If Trim(sender.Text) <> String.Empty Then
            ' Val reads only the leading number, so "40000abc" gives 40000 and is rejected, while
            ' text with no leading digits gives 0 and passes. Focus returns to the box, but the
            ' text is kept.
            If Val(sender.Text) > 32766 Then
                MsgBox("Номер лота не должен превышать 32766", MsgBoxStyle.Exclamation, "Ошибка ввода")
                sender.Focus()
            End If
        End If
    End Sub
    Private Sub dtGrid_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dtGrid.CellValidating
        ' An empty value and the new-row placeholder are accepted without parsing. Any other text
        ' must parse as a Decimal in the current culture and be at least 0. Otherwise the edit is
        ' cancelled, the cursor stays in the cell and the row is marked with an error.
        If e.ColumnIndex > 7 Then      ' с 8-го столбца и дальше идут числовые значения
            dtGrid.Rows(e.RowIndex).ErrorText = ""
            Dim newValue As Decimal = 0
            If e.FormattedValue.ToString() = "" Then
                Return
            ElseIf dtGrid.Rows(e.RowIndex).IsNewRow Then
                Exit Sub
            End If

            If Not Decimal.TryParse(e.FormattedValue.ToString(), newValue) _
                Or newValue < 0 Then
                e.Cancel = True
                dtGrid.Rows(e.RowIndex).ErrorText = "Значение должно быть неотрицательным числом"
                MsgBox("Значение должно быть неотрицательным числом", MsgBoxStyle.Exclamation, "Ошибка ввода")
            End If
        End If

    End Sub

    Private Sub dtGrid_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dtGrid.CellEndEdit
        ' Clears the row's error mark once an edit finishes, so a corrected value no longer shows
        ' the mark.
        dtGrid.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub
    Private Sub dtGrid_RowPostPaint(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles dtGrid.RowPostPaint

        ' если строка выделена
        If dtGrid.Rows(e.RowIndex).Selected Then
            ' то настраиваем цвет фона выделения вручную, все 
            ' строки перебираются

            For Each row As DataGridViewRow In dtGrid.Rows
                For i As Integer = 0 To dtGrid.Columns.Count - 1
                    ' Columns 0–7 and cells whose back colour is Silver get a SlateGray selection,
                    ' and every other cell gets White. Every row is repainted this way whenever
                    ' any selected row is painted.
                    If row.Cells(i).Style.BackColor = Color.Silver Or i < 8 Then
                        row.Cells(i).Style.SelectionBackColor = Color.SlateGray
                    Else
                        row.Cells(i).Style.SelectionBackColor = Color.White
                    End If
                Next
            Next
        End If
    End Sub

    Private Sub frmВводЛлот_FormClosed(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.FormClosedEventArgs) _
    Handles Me.FormClosed
        ' возврат к списку лотов
        parent_.Show()
    End Sub

End Class
