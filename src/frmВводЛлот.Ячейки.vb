Imports System.Data.SqlClient

Partial Public Class frmВводЛлот
    Inherits System.Windows.Forms.Form



    Private Sub dtGrid_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtGrid.CellValueChanged
        ' Header-row changes carry a negative row index and are ignored.
        If e.RowIndex < 0 Then Return

        Try
            ' While modeLoading is set, edits are ignored, so filling the grid does not start
            ' recalculation.
            If modeLoading = True Then Exit Sub

            ' postFix is the suffix of the columns being entered in the current mode; cPF is the
            ' other suffix, the one derived from it.
            Dim postFix As String = IIf(cmbox_Ed.SelectedItem = "За единицу измерения", "ед", "лот")

            Dim cPF As String = IIf(cmbox_Ed.SelectedItem = "За единицу измерения", "лот", "ед")
            Dim NameGridColumn = dtGrid.Columns(e.ColumnIndex).Name
            Dim КодВидИсп As String = dtGrid.Rows(e.RowIndex).Cells("КодВидИсп").Value.ToString
            ' Only volume, area and the six price columns are recalculated; other columns pass
            ' through unchanged.
            If New String() {"УстЕжОбъём", "Площадь_га",
                            "Цена_нач_ставка_ед", "Цена_начальная_ед", "Цена_аукциона_ед",
                            "Цена_нач_ставка_лот", "Цена_начальная_лот", "Цена_аукциона_лот"}.Contains(dtGrid.Columns(e.ColumnIndex).Name) Then

                If NameGridColumn.Contains("Площадь_га") Then
                    ' synch ЕдИзм га
                    m_setValue(e.RowIndex, e.ColumnIndex)
                    ' For rows measured in "га" the area is also the annual volume; writing it
                    ' raises this event again for УстЕжОбъём, which then recomputes group totals
                    ' and prices.
                    If dtGrid.Rows(e.RowIndex).Cells("ЕдИзм").Value.ToString = ("га") Then
                        dtGrid.Rows(e.RowIndex).Cells("УстЕжОбъём").Value = dtGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                    End If

                End If
                If NameGridColumn.Contains("УстЕжОбъём") Then
                    m_setValue(e.RowIndex, e.ColumnIndex)
                    If dtGrid.Rows(e.RowIndex).Cells("УстЕжОбъём").Value.ToString = "" _
                        Or dtGrid.Rows(e.RowIndex).Cells("УстЕжОбъём").Value.ToString = "0" Then

                        Dim canClear = True

                        For Each colName In {"Цена_нач_ставка_ед", "Цена_начальная_ед", "Цена_аукциона_ед",
                                             "Цена_нач_ставка_лот", "Цена_начальная_лот", "Цена_аукциона_лот"}
                            ' With the volume cleared, only prices of the suffix not being entered
                            ' are blanked; the typed prices stay.
                            If Not colName.Contains(postFix) _
                            AndAlso dtGrid.Rows(e.RowIndex).Cells(colName).Value.ToString <> "" Then

                                dtGrid.Rows(e.RowIndex).Cells(colName).Value = DBNull.Value : canClear = False
                            End If
                        Next ' цена обнуляется
                    Else
                        ' Takes the first table row with this code; with no match, indexing the
                        ' empty result throws and the outer handler shows the message.
                        Dim ind As Integer = ds.Tables("ВидыИспользования").Rows.IndexOf(ds.Tables("ВидыИспользования").Select(String.Format("КодВидИсп='{0}'", dtGrid.Rows(e.RowIndex).Cells("КодВидИсп").Value.ToString))(0))
                        Dim value = 0D
                        Decimal.TryParse(dtGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString, value)
                        ' Units set the precision: "кг" keeps 2 places, "пчелосемья" and "шт"
                        ' become whole numbers, any other unit keeps the 4 places applied by
                        ' m_setValue.
                        If dtGrid.Rows(e.RowIndex).Cells(7).Value.ToString = "кг" Then
                            ds.Tables("ВидыИспользования").Rows(ind).Item(dtGrid.Columns(e.ColumnIndex).Name) = Math.Round(value, 2)
                        ElseIf {"пчелосемья", "шт"}.Contains(dtGrid.Rows(e.RowIndex).Cells(7).Value.ToString) Then
                            ds.Tables("ВидыИспользования").Rows(ind).Item(dtGrid.Columns(e.ColumnIndex).Name) = Math.Round(value, 0)
                        End If
                    End If

                    Dim sumStr As String = ""
                    sumStr = dtGrid.Rows(e.RowIndex).Cells("СуммаОбъем").Value.ToString
                    If sumStr <> "" Then
                        Dim sum = 0D
                        ' Group total: every sub-kind row whose СуммаОбъем names the same group (first
                        ' two characters) is summed, nulls skipped, and written to the first grid row
                        ' with that prefix. Example: volumes 2.5 and 1.25 under prefix "14" give 3.75.
                        sum = (From row In ds.Tables("ВидыИспользования")
                                Where row.Field(Of String)("СуммаОбъем") Like sumStr.Substring(0, 2) & "*"
                                Select row.Field(Of Decimal?)("УстЕжОбъём")).ToList.Sum.Value

                        Dim iRow As Integer = (From r As DataGridViewRow In dtGrid.Rows
                                               Where r.Cells("КодВидИсп").Value.ToString.Substring(0, 2) = sumStr.Substring(0, 2)
                                               Select r.Index).First
                        dtGrid.Rows(iRow).Cells(e.ColumnIndex).Value = Math.Round(sum, 4)
                    End If


                    ' Without a volume there is nothing to convert prices with.
                    If dtGrid.Rows(e.RowIndex).Cells("УстЕжОбъём").Value.ToString = "" Then Exit Sub



                    Dim area = 0D
                    area = dtGrid.Rows(e.RowIndex).Cells("УстЕжОбъём").Value
                    ' Per-unit mode derives the lot price as unit price times volume (100 × 2.5 =
                    ' 250); lot mode derives the unit price as lot price over volume (1000 / 4 =
                    ' 250). Both are rounded to 2 places.
                    For Each v In {"Цена_нач_ставка_", "Цена_начальная_", "Цена_аукциона_"}
                        If dtGrid.Rows(e.RowIndex).Cells(v & postFix).Value IsNot DBNull.Value Then
                            If postFix = "ед" Then
                                dtGrid.Rows(e.RowIndex).Cells(v & cPF).Value = Math.Round((dtGrid.Rows(e.RowIndex).Cells(v & postFix).Value * dtGrid.Rows(e.RowIndex).Cells("УстЕжОбъём").Value), 2)
                            Else
                                Dim value1 = 0D
                                Decimal.TryParse(dtGrid.Rows(e.RowIndex).Cells(v & postFix).Value, value1)
                                Dim value2 = 0D
                                Decimal.TryParse(dtGrid.Rows(e.RowIndex).Cells("УстЕжОбъём").Value, value2)
                                If value2 <> 0 Then dtGrid.Rows(e.RowIndex).Cells(v & cPF).Value = Math.Round(value1 / value2, 2)

                            End If
                            ' Only top-level rows, whose code ends in "000000", feed the summary
                            ' boxes: the sum over all such rows goes to Price1x in per-unit mode
                            ' and to Price2x in lot mode.
                            If dtGrid.Rows(e.RowIndex).Cells("КодВидИсп").Value.ToString.Contains("000000") Then

                                Dim val_sum = (From x In ds.Tables("ВидыИспользования")
                                                Where x.Field(Of String)("КодВидИсп") Like ("*" & "000000")
                                                 Select x.Field(Of Decimal?)(v & postFix)).Sum.Value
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

                If NameGridColumn.Contains("Цена") Then

                    m_setValue(e.RowIndex, e.ColumnIndex)
                    Dim code As String = dtGrid.Rows(e.RowIndex).Cells("КодВидИсп").Value.ToString

                    If New String() {"14", "33"}.Contains(Mid(code, 1, 2)) And (New String() {"14000000", "33000000"}.Contains(code) = False) Then


                        Dim code2 As String = IIf(Mid(code, 1, 2) = "14", "14000000", "33000000")

                        Dim iRow_ As Integer = (From r As DataGridViewRow In dtGrid.Rows
                                        Where r.Cells("КодВидИсп").Value.ToString = code2
                                        Select r.Index).First

                    End If
                    ' Names the counterpart column by swapping the suffix, e.g.
                    ' "Цена_начальная_лот" becomes "Цена_начальная_ед" and back.
                    Dim cName As String = dtGrid.Columns(e.ColumnIndex).Name.ToString.Replace(IIf(dtGrid.Columns(e.ColumnIndex).Name.Contains("лот"), "лот", "ед"), IIf(dtGrid.Columns(e.ColumnIndex).Name.Contains("лот"), "ед", "лот"))
                    ' The counterpart is recomputed only when the edited column carries the suffix
                    ' of the current entry mode, and only if a volume is present.
                    If NameGridColumn.Contains(postFix) Then
                        Dim volume = 0D

                        If dtGrid.Rows(e.RowIndex).Cells("УстЕжОбъём").Value IsNot DBNull.Value Then
                            volume = dtGrid.Rows(e.RowIndex).Cells("УстЕжОбъём").Value

                            Dim value As Decimal = IIf(dtGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is DBNull.Value, 0, dtGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
                            ' A per-unit price is multiplied by the volume, a per-lot price
                            ' divided by it; a blank edited cell counts as 0.
                            dtGrid.Rows(e.RowIndex).Cells(cName).Value = Math.Round(If(dtGrid.Columns(e.ColumnIndex).Name.Contains("ед"), value * volume, value / volume), 2)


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

                    Dim СуммаЦена As String = ""
                    СуммаЦена = dtGrid.Rows(e.RowIndex).Cells("СуммаЦена").Value.ToString
                    ' A row with СуммаЦена belongs to a group: the edited column is summed over
                    ' the group's sub-kinds and written to the first row whose КодВидИсп shares
                    ' the prefix (the group head), with a zero total shown as blank.
                    If СуммаЦена <> "" Then
                        Dim valSumm = (From x In ds.Tables("ВидыИспользования")
                       Where x.Field(Of String)("СуммаЦена") Like СуммаЦена.Substring(0, 2) & "*"
                       Select x.Field(Of Decimal?)(dtGrid.Columns(e.ColumnIndex).Name)).ToList.Sum

                        Dim iRow As Integer = (From r As DataGridViewRow In dtGrid.Rows
                                               Where r.Cells("КодВидИсп").Value.ToString.Substring(0, 2) = СуммаЦена.Substring(0, 2)
                                               Select r.Index).First
                        dtGrid.Rows(iRow).Cells(e.ColumnIndex).Value = IIf(valSumm = 0, DBNull.Value, valSumm)
                    Else

                        ' Rows outside a group are summed over top-level rows only.
                        Dim valSumm = (From x In ds.Tables("ВидыИспользования")
                                       Where (x.Field(Of String)("КодВидИсп") Like ("*" & "000000"))
                                       Select x.Field(Of Decimal?)(dtGrid.Columns(e.ColumnIndex).Name)).Sum

                        'Движение сумм цена за лот
                        Dim Sqrl As Decimal = 0.0#

                        Dim col = dtGrid.Columns(e.ColumnIndex).Name
                        If col.Contains("Цена_нач_ставка") Then

                            ' Only lot columns update the summary here; the per-unit box is the
                            ' lot total over txtbox_Sqrl, e.g. 5000 / 2.5 = 2000. A non-numeric or
                            ' non-positive Sqrl leaves that box unchanged.
                            If col.Contains("лот") Then
                                Price21_ = valSumm.Value

                                txtbox_Price21.Text = Math.Round(Price21_, 2)
                                If Decimal.TryParse(txtbox_Sqrl.Text.ToString, Sqrl) Then
                                    If (Sqrl > 0) Then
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
            ' Any failure stops the remaining steps for this edit and is reported in a message box
            ' rather than raised.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибки")
        End Try

    End Sub
    ''' <summary>
    ''' Copies a grid cell into the matching ВидыИспользования row, volumes and area rounded to 4
    ''' places and prices to 2. An empty cell leaves the table untouched, text that does not parse
    ''' is stored as 0, and any error is swallowed.
    ''' </summary>
    Private Sub m_setValue(ByVal rInd As Integer, ByVal cInd As Integer)

        Dim v = 0D
        Dim range As Integer = 0
        Try
            If ds.Tables.Contains("ВидыИспользования") Then
                If dtGrid.Rows(rInd).Cells(cInd).Value.ToString = "" Then Exit Sub

                If New String() {"УстЕжОбъём", "Площадь_га"}.Contains(dtGrid.Columns(cInd).Name) Then
                    range = 4
                Else
                    range = 2
                End If
                Dim ind As Integer = ds.Tables("ВидыИспользования").Rows.IndexOf(ds.Tables("ВидыИспользования").Select(String.Format("КодВидИсп='{0}'", dtGrid.Rows(rInd).Cells("КодВидИсп").Value.ToString))(0))
                Decimal.TryParse(dtGrid.Rows(rInd).Cells(cInd).Value.ToString, v)
                ds.Tables("ВидыИспользования").Rows(ind).Item(dtGrid.Columns(cInd).Name) = Math.Round(v, range)
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub dtGrid_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtGrid.CellValidated
    End Sub

    ''' <summary>
    ''' Zero volumes, areas and prices display as blank: a cell comparing equal to "0" is set to
    ''' DBNull, which raises CellValueChanged again with an empty value.
    ''' </summary>
    Private Sub dtGrid_CellFormatting(ByVal sender As Object, _
                                      ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dtGrid.CellFormatting

        Try
            If e.RowIndex >= 0 Then


                If (New String() {"УстЕжОбъём", "Площадь_га",
                            "Цена_нач_ставка_ед", "Цена_начальная_ед", "Цена_аукциона_ед",
                            "Цена_нач_ставка_лот", "Цена_начальная_лот", "Цена_аукциона_лот"}.Contains(dtGrid.Columns(e.ColumnIndex).Name)) Then

                    If sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot DBNull.Value Then
                        If sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "0" Then sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Errors")
        End Try
    End Sub


    Private Sub checkbox_Empty_CheckedChanged(sender As Object, e As EventArgs) Handles checkbox_Empty.CheckedChanged
        ' A checked box passes 1 to m_Фильтры, unchecked passes 0.
        m_Фильтры(IIf(sender.Checked, 1, 0))

    End Sub

    Private Sub cmbox_Ed_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbox_Ed.SelectedIndexChanged
        m_ИзменитьВидИсп()
    End Sub
End Class
