Partial Public Class frmВводЛлот
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Handles dtGrid.CellValueChanged for the lot grid. It copies the edited volume, area or price
    ''' into the ВидыИспользования table through m_setValue and keeps each per-unit price and its
    ''' per-lot price consistent through the row's volume. It also rewrites group total rows and
    ''' refreshes the Price fields and their text boxes. Any exception ends the recalculation at
    ''' that point and is shown in a message box.
    ''' </summary>
    Private Sub dtGrid_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtGrid.CellValueChanged
        ' The header row comes with RowIndex -1 and has no data cells to recalculate.
        If e.RowIndex < 0 Then Return

        Try
            ' при заполнении формы пересчёт не выполняется
            If modeLoading Then Exit Sub

            ' postFix - суффикс вводимых столбцов цен, cPF - суффикс вычисляемых
            Dim postFix As String = IIf(cmbox_Ed.SelectedItem = "За единицу измерения", "ед", "лот")

            ' cPF is always the opposite of postFix. With "За единицу измерения" the user types
            ' the "_ед" prices and the "_лот" prices are derived. With any other choice it is the
            ' reverse.
            Dim cPF As String = IIf(cmbox_Ed.SelectedItem = "За единицу измерения", "лот", "ед")
            ' A name matches at most one of the three Contains blocks below, so each edit runs a
            ' single branch. Assignments to other cells re-raise this event, so that branch can
            ' cascade into another one.
            Dim NameGridColumn = dtGrid.Columns(e.ColumnIndex).Name
            ' пересчитываются только объём, площадь и цены
            If New String() {"УстЕжОбъём", "Площадь_га",
                            "Цена_нач_ставка_ед", "Цена_начальная_ед", "Цена_аукциона_ед",
                            "Цена_нач_ставка_лот", "Цена_начальная_лот", "Цена_аукциона_лот"}.Contains(dtGrid.Columns(e.ColumnIndex).Name) Then

                If NameGridColumn.Contains("Площадь_га") Then
                    ' synch ЕдИзм га
                    m_setValue(e.RowIndex, e.ColumnIndex)
                    ' для единицы «га» объём равен площади
                    If dtGrid.Rows(e.RowIndex).Cells("ЕдИзм").Value.ToString = ("га") Then
                        ' Assigning the volume cell raises CellValueChanged again for УстЕжОбъём.
                        ' That nested call runs the volume branch, including its rounding, group
                        ' total and price conversion, for this same row.
                        dtGrid.Rows(e.RowIndex).Cells("УстЕжОбъём").Value = dtGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                    End If

                End If
                ' Volume branch. It stores the volume, then either clears the derived prices or
                ' rounds the stored value by unit. After that it rewrites the group total and
                ' converts the entered prices.
                If NameGridColumn.Contains("УстЕжОбъём") Then
                    ' m_setValue stores the volume with 4 decimals. For кг, пчелосемья and шт the
                    ' rounding below overwrites it, and any other unit keeps the 4 decimals.
                    m_setValue(e.RowIndex, e.ColumnIndex)
                    ' An empty cell and the text "0" are both treated as no volume. Or evaluates
                    ' both comparisons.
                    If dtGrid.Rows(e.RowIndex).Cells("УстЕжОбъём").Value.ToString = "" _
                        Or dtGrid.Rows(e.RowIndex).Cells("УстЕжОбъём").Value.ToString = "0" Then

                        ' Only the derived side (names without postFix) is cleared. For example,
                        ' with postFix "ед" the three "_лот" columns are cleared and the typed
                        ' "_ед" prices stay.
                        For Each colName In {"Цена_нач_ставка_ед", "Цена_начальная_ед", "Цена_аукциона_ед",
                                             "Цена_нач_ставка_лот", "Цена_начальная_лот", "Цена_аукциона_лот"}
                            ' при пустом объёме очищаются вычисляемые цены
                            If Not colName.Contains(postFix) _
                            AndAlso dtGrid.Rows(e.RowIndex).Cells(colName).Value.ToString <> "" Then

                                ' Each cleared cell raises CellValueChanged for a price column.
                                ' Because that column is on the derived side, it skips the
                                ' unit/lot conversion.
                                dtGrid.Rows(e.RowIndex).Cells(colName).Value = DBNull.Value
                            End If
                        Next ' цена обнуляется
                    Else
                        ' ind is the table position of the first row whose КодВидИсп equals this
                        ' row's code, which is inserted between quotes in the filter. If no row
                        ' matches, indexing the Select result throws and the message box ends the
                        ' handler.
                        Dim ind As Integer = ds.Tables("ВидыИспользования").Rows.IndexOf(ds.Tables("ВидыИспользования").Select(String.Format("КодВидИсп='{0}'", dtGrid.Rows(e.RowIndex).Cells("КодВидИсп").Value.ToString))(0))
                        Dim value = 0D
                        ' Text that does not parse leaves value at 0, so 0 is what gets rounded
                        ' and stored.
                        Decimal.TryParse(dtGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString, value)
                        ' округление по единице измерения: кг - 2 знака, пчелосемья и шт - целые
                        If dtGrid.Rows(e.RowIndex).Cells(7).Value.ToString = "кг" Then
                            ' Math.Round on Decimal rounds halves to even. For example, 12.3456
                            ' becomes 12.35, and 12.345 becomes 12.34.
                            ds.Tables("ВидыИспользования").Rows(ind).Item(dtGrid.Columns(e.ColumnIndex).Name) = Math.Round(value, 2)
                        ElseIf {"пчелосемья", "шт"}.Contains(dtGrid.Rows(e.RowIndex).Cells(7).Value.ToString) Then
                            ' Rounding to whole numbers: 3.6 becomes 4, and the half value 2.5
                            ' becomes 2.
                            ds.Tables("ВидыИспользования").Rows(ind).Item(dtGrid.Columns(e.ColumnIndex).Name) = Math.Round(value, 0)
                        End If
                    End If

                    Dim sumStr As String = ""
                    ' Only the first two characters of this group key are used below. A key
                    ' shorter than two characters makes Substring throw.
                    sumStr = dtGrid.Rows(e.RowIndex).Cells("СуммаОбъем").Value.ToString
                    If sumStr <> "" Then
                        ' Sums УстЕжОбъём over every table row whose СуммаОбъем starts with the
                        ' same two characters. Null volumes are skipped, and no matches give 0.
                        ' For example, subtypes 1.5 and 2.25 give 3.75.
                        Dim sum = 0D
                        ' итог группы: сумма объёмов подвидов пишется в строку группы
                        sum = (From row In ds.Tables("ВидыИспользования")
                                Where row.Field(Of String)("СуммаОбъем") Like sumStr.Substring(0, 2) & "*"
                                Select row.Field(Of Decimal?)("УстЕжОбъём")).ToList.Sum.Value

                        ' The total goes to the first grid row, in display order, whose code
                        ' starts with those two characters. First throws if no grid row has them.
                        Dim iRow As Integer = (From r As DataGridViewRow In dtGrid.Rows
                                               Where r.Cells("КодВидИсп").Value.ToString.Substring(0, 2) = sumStr.Substring(0, 2)
                                               Select r.Index).First
                        ' Writing the total raises the event for the group row as well, so the
                        ' volume branch also runs there.
                        dtGrid.Rows(iRow).Cells(e.ColumnIndex).Value = Math.Round(sum, 4)
                    End If


                    ' без объёма цены не пересчитываются
                    If dtGrid.Rows(e.RowIndex).Cells("УстЕжОбъём").Value.ToString = "" Then Exit Sub



                    ' цена за лот = цена за единицу × объём, и обратно
                    For Each v In {"Цена_нач_ставка_", "Цена_начальная_", "Цена_аукциона_"}
                        ' Only prices present on the entered side are converted. A DBNull entered
                        ' price leaves its pair as it is.
                        If dtGrid.Rows(e.RowIndex).Cells(v & postFix).Value IsNot DBNull.Value Then
                            If postFix = "ед" Then
                                ' Lot price = unit price × volume, multiplied through late-bound
                                ' Object operands. For example, 150.5 × 3.75 = 564.375, which
                                ' rounds to 564.38.
                                dtGrid.Rows(e.RowIndex).Cells(v & cPF).Value = Math.Round((dtGrid.Rows(e.RowIndex).Cells(v & postFix).Value * dtGrid.Rows(e.RowIndex).Cells("УстЕжОбъём").Value), 2)
                            Else
                                Dim value1 = 0D
                                ' Unit price = lot price / volume. Both values are parsed first,
                                ' and unparsable text counts as 0.
                                Decimal.TryParse(dtGrid.Rows(e.RowIndex).Cells(v & postFix).Value, value1)
                                Dim value2 = 0D
                                Decimal.TryParse(dtGrid.Rows(e.RowIndex).Cells("УстЕжОбъём").Value, value2)
                                ' With a zero volume the division is skipped and the derived price
                                ' keeps its old value. For example, 1000 / 3 gives 333.33.
                                If value2 <> 0 Then dtGrid.Rows(e.RowIndex).Cells(v & cPF).Value = Math.Round(value1 / value2, 2)

                            End If
                            ' строки видов (код на 000000) суммируются в итоговые поля цен
                            If dtGrid.Rows(e.RowIndex).Cells("КодВидИсп").Value.ToString.Contains("000000") Then

                                ' Sums the entered-side column over all table rows whose code ends
                                ' in 000000. Rows with a null price are skipped.
                                Dim val_sum = (From x In ds.Tables("ВидыИспользования")
                                                Where x.Field(Of String)("КодВидИсп") Like "*000000"
                                                 Select x.Field(Of Decimal?)(v & postFix)).Sum.Value
                                ' The name prefix selects the field pair. "ед" sums go to
                                ' Price11_..Price13_ and "лот" sums go to Price21_..Price23_, each
                                ' shown rounded to 2 decimals.
                                If v.Contains("Цена_нач_ставка") Then
                                    If postFix = "ед" Then
                                        Price11_ = val_sum
                                        txtbox_Price11.Text = Math.Round(Price11_, 2)
                                    Else
                                        Price21_ = val_sum
                                        txtbox_Price21.Text = Math.Round(Price21_, 2)
                                    End If
                                ElseIf v.Contains("Цена_начальная") Then
                                    If postFix = "ед" Then
                                        Price12_ = val_sum
                                        txtbox_Price12.Text = Math.Round(Price12_, 2)
                                    Else
                                        Price22_ = val_sum
                                        txtbox_Price22.Text = Math.Round(Price22_, 2)
                                    End If
                                ElseIf v.Contains("Цена_аукциона") Then
                                    If postFix = "ед" Then
                                        Price13_ = val_sum
                                        txtbox_Price13.Text = Math.Round(Price13_, 2)
                                    Else
                                        Price23_ = val_sum
                                        txtbox_Price23.Text = Math.Round(Price23_, 2)
                                    End If
                                End If

                            End If ' synch
                        End If
                    Next


                End If

                ' Price branch: stores the price, converts it to its pair and recomputes totals
                ' for the edited column.
                If NameGridColumn.Contains("Цена") Then

                    ' Stores the price rounded to 2 decimals.
                    m_setValue(e.RowIndex, e.ColumnIndex)
                    Dim code As String = dtGrid.Rows(e.RowIndex).Cells("КодВидИсп").Value.ToString

                    ' This applies to subtype codes of groups 14 and 33, not the group codes
                    ' themselves. Their group row must be present in the grid, because First below
                    ' throws otherwise.
                    If New String() {"14", "33"}.Contains(Mid(code, 1, 2)) And (New String() {"14000000", "33000000"}.Contains(code) = False) Then


                        ' The group code is the prefix padded with zeros. For example, "14020000"
                        ' gives "14000000".
                        Dim code2 As String = IIf(Mid(code, 1, 2) = "14", "14000000", "33000000")

                        Dim iRow_ As Integer = (From r As DataGridViewRow In dtGrid.Rows
                                        Where r.Cells("КодВидИсп").Value.ToString = code2
                                        Select r.Index).First

                    End If
                    ' парный столбец: суффикс лот <-> ед
                    Dim cName As String = dtGrid.Columns(e.ColumnIndex).Name.ToString.Replace(IIf(dtGrid.Columns(e.ColumnIndex).Name.Contains("лот"), "лот", "ед"), IIf(dtGrid.Columns(e.ColumnIndex).Name.Contains("лот"), "ед", "лот"))
                    ' Conversion runs only for entered-side columns. When this handler writes the
                    ' derived column, the re-raised event skips this block, so the pair never
                    ' converts back and forth.
                    If NameGridColumn.Contains(postFix) Then
                        Dim volume = 0D

                        ' With no volume the pair is left as it is.
                        If dtGrid.Rows(e.RowIndex).Cells("УстЕжОбъём").Value IsNot DBNull.Value Then
                            volume = dtGrid.Rows(e.RowIndex).Cells("УстЕжОбъём").Value

                            Dim value As Decimal = IIf(dtGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is DBNull.Value, 0, dtGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
                            ' Examples: unit 200 × volume 2.5 gives a lot price of 500, and lot
                            ' 500 / 2.5 gives a unit price of 200. A zero volume with a lot price
                            ' raises a division error, which ends in the handler's message box.
                            dtGrid.Rows(e.RowIndex).Cells(cName).Value = Math.Round(If(dtGrid.Columns(e.ColumnIndex).Name.Contains("ед"), value * volume, value / volume), 2)


                            ' Either column name of the pair maps to its "_ед" form. This means
                            ' the unit price of the edited kind is what lands in Price0x.
                            Dim edName As String = cName.Replace("лот", "ед")
                            If edName = "Цена_нач_ставка_ед" Then
                                Price01_ = dtGrid.Rows(e.RowIndex).Cells(edName).Value
                                txtbox_Price01.Text = Math.Round(Price01_, 2)
                            ElseIf edName = "Цена_начальная_ед" Then
                                Price02_ = dtGrid.Rows(e.RowIndex).Cells(edName).Value
                                txtbox_Price02.Text = Math.Round(Price02_, 2)
                            Else
                                Price03_ = dtGrid.Rows(e.RowIndex).Cells(edName).Value
                                txtbox_Price03.Text = Math.Round(Price03_, 2)
                            End If

                        End If
                    End If

                    ' СуммаЦена holds the group key for price totals. Only its first two
                    ' characters are matched.
                    Dim СуммаЦена As String = ""
                    СуммаЦена = dtGrid.Rows(e.RowIndex).Cells("СуммаЦена").Value.ToString
                    ' итог группы по ценам пишется в строку группы; нулевой итог - пусто
                    If СуммаЦена <> "" Then
                        ' Sums the edited column over every table row whose СуммаЦена shares the
                        ' two-character prefix. Nulls are skipped.
                        Dim valSumm = (From x In ds.Tables("ВидыИспользования")
                       Where x.Field(Of String)("СуммаЦена") Like СуммаЦена.Substring(0, 2) & "*"
                       Select x.Field(Of Decimal?)(dtGrid.Columns(e.ColumnIndex).Name)).ToList.Sum

                        ' First throws when no grid row starts with that prefix.
                        Dim iRow As Integer = (From r As DataGridViewRow In dtGrid.Rows
                                               Where r.Cells("КодВидИсп").Value.ToString.Substring(0, 2) = СуммаЦена.Substring(0, 2)
                                               Select r.Index).First
                        dtGrid.Rows(iRow).Cells(e.ColumnIndex).Value = IIf(valSumm = 0, DBNull.Value, valSumm)
                    Else

                        ' вне группы - сумма по строкам видов (код на 000000)
                        Dim valSumm = (From x In ds.Tables("ВидыИспользования")
                                       Where (x.Field(Of String)("КодВидИсп") Like "*000000")
                                       Select x.Field(Of Decimal?)(dtGrid.Columns(e.ColumnIndex).Name)).Sum

                        'Движение сумм цена за лот
                        Dim Sqrl As Decimal = 0.0#

                        ' Only "_лот" edits update the form totals. "_ед" edits change nothing in
                        ' this block.
                        Dim col = dtGrid.Columns(e.ColumnIndex).Name
                        If col.Contains("Цена_нач_ставка") Then

                            ' итоговые поля: за лот - сумма, за га - сумма / площадь лота
                            If col.Contains("лот") Then
                                ' Price21_ is the sum of lot prices over species rows.
                                Price21_ = valSumm.Value

                                txtbox_Price21.Text = Math.Round(Price21_, 2)
                                If Decimal.TryParse(txtbox_Sqrl.Text.ToString, Sqrl) Then
                                    If (Sqrl > 0) Then
                                        ' The per-ha price is the lot total divided by the lot
                                        ' area. For example, 12000 / 4.8 gives 2500. An area that
                                        ' does not parse or is ≤ 0 leaves the per-ha box
                                        ' unchanged.
                                        txtbox_Price11.Text = Math.Round(Price21_ / Sqrl, 2)
                                    End If
                                End If

                            End If
                        ElseIf col.Contains("Цена_начальная") Then
                            If col.Contains("лот") Then
                                Price22_ = valSumm.Value
                                txtbox_Price22.Text = Math.Round(Price22_, 2)

                                If Decimal.TryParse(txtbox_Sqrl.Text.ToString, Sqrl) Then
                                    If (Sqrl > 0) Then
                                        txtbox_Price12.Text = Math.Round(Price22_ / Sqrl, 2)
                                    End If
                                End If
                            End If
                        ElseIf col.Contains("Цена_аукциона") Then

                            If col.Contains("лот") Then
                                Price23_ = valSumm.Value
                                txtbox_Price23.Text = Math.Round(Price23_, 2)

                                If Decimal.TryParse(txtbox_Sqrl.Text.ToString, Sqrl) Then
                                    If (Sqrl > 0) Then
                                        txtbox_Price13.Text = Math.Round(Price23_ / Sqrl, 2)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            ' Errors from lookups, Substring or conversion all end here. Values written before the
            ' error stay in the grid and the table.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибки")
        End Try

    End Sub
    ''' <summary>Записывает значение ячейки грида в таблицу ВидыИспользования (объём и площадь - 4 знака, цены - 2).</summary>
    Private Sub m_setValue(ByVal rInd As Integer, ByVal cInd As Integer)

        ' v starts at 0, so text that does not parse is stored as 0.
        Dim v = 0D
        Dim range As Integer = 0
        Try
            ' Nothing is written until the table has been loaded into ds.
            If ds.Tables.Contains("ВидыИспользования") Then
                ' An empty cell leaves the previously stored value in the table unchanged.
                If dtGrid.Rows(rInd).Cells(cInd).Value.ToString = "" Then Exit Sub

                If New String() {"УстЕжОбъём", "Площадь_га"}.Contains(dtGrid.Columns(cInd).Name) Then
                    ' Volume and area keep 4 decimals. For example, 1.23456 is stored as 1.2346.
                    range = 4
                Else
                    ' Prices keep 2 decimals. For example, 10.005 is stored as 10.00, because
                    ' halves round to even.
                    range = 2
                End If
                ' If no table row has this code, indexing throws. The empty Catch then swallows
                ' the error, so nothing is written and the caller continues.
                Dim ind As Integer = ds.Tables("ВидыИспользования").Rows.IndexOf(ds.Tables("ВидыИспользования").Select(String.Format("КодВидИсп='{0}'", dtGrid.Rows(rInd).Cells("КодВидИсп").Value.ToString))(0))
                Decimal.TryParse(dtGrid.Rows(rInd).Cells(cInd).Value.ToString, v)
                ds.Tables("ВидыИспользования").Rows(ind).Item(dtGrid.Columns(cInd).Name) = Math.Round(v, range)
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>Нулевые объёмы, площади и цены показываются пустыми.</summary>
    Private Sub dtGrid_CellFormatting(ByVal sender As Object, _
                                      ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dtGrid.CellFormatting

        Try
            If e.RowIndex >= 0 Then


                If (New String() {"УстЕжОбъём", "Площадь_га",
                            "Цена_нач_ставка_ед", "Цена_начальная_ед", "Цена_аукциона_ед",
                            "Цена_нач_ставка_лот", "Цена_начальная_лот", "Цена_аукциона_лот"}.Contains(dtGrid.Columns(e.ColumnIndex).Name)) Then

                    ' Only non-null values are compared. The late-bound "=" against "0" matches a
                    ' zero value.
                    If sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot DBNull.Value Then
                        ' This sets the cell's own value, not just e.Value, so CellValueChanged
                        ' fires for the cell. For a volume cell, that clears the derived prices.
                        If sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "0" Then sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
                    End If
                End If
            End If
        Catch ex As Exception
            ' The error text is shown and formatting goes on for the other cells.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Errors")
        End Try
    End Sub


    Private Sub checkbox_Empty_CheckedChanged(sender As Object, e As EventArgs) Handles checkbox_Empty.CheckedChanged
        ' Passes 1 to m_Фильтры when the box is checked and 0 otherwise.
        m_Фильтры(IIf(sender.Checked, 1, 0))

    End Sub

    ''' <summary>
    ''' The grid handler reads this combo at each edit to decide which price side is entered.
    ''' </summary>
    Private Sub cmbox_Ed_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbox_Ed.SelectedIndexChanged
        m_ИзменитьВидИсп()
    End Sub
End Class
