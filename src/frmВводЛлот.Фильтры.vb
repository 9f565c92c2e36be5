Partial Public Class frmВводЛлот
    Inherits System.Windows.Forms.Form

#Region " Таблица "

#Region " Фильтры "
    '    mode = 1 - очистка фильтров
    Sub m_Фильтры(Optional ByVal mode As Integer = 0)
        ' Builds the binding-source filter from up to two conditions joined with AND: the selected
        ' use type and the codes that have entered values. Mode 1 first resets the use-type combo
        ' to its first item, which can re-enter this method through the SelectedIndexChanged
        ' handler.
        Try
            Dim strfilter As String = ""
            If mode = 1 Then
                cmbox_ВидПользования.SelectedIndex = 0
            End If

            'ВидПользования
            If cmbox_ВидПользования.ComboBox.Items.Count > 0 _
                    AndAlso cmbox_ВидПользования.ComboBox.SelectedItem(0).ToString <> "00" Then
                ' Code "00" means no type filter. Any other code keeps the rows whose code starts
                ' with it, so "03" gives "КодВидИсп Like ('03*') ".
                strfilter = "КодВидИсп Like ('" + cmbox_ВидПользования.ComboBox.SelectedItem(0).ToString + "*') "
            End If

            'Пустые ячейки
            If checkbox_Empty.CheckState = CheckState.Checked Then
                ' Collects the distinct two-character code prefixes of rows with any non-zero
                ' value. Empty values do not match. For example, prefixes 01 and 04 give
                ' "(КодВидИсп LIKE '01*' OR КодВидИсп LIKE '04*')". With no prefixes the condition
                ' becomes "(КодВидИсп LIKE '*')", which keeps every row that has a code.
                Dim listPrefixes = (From r_ As DataRow In ds.Tables("ВидыИспользования") _
                                Where _
                                        r_.Field(Of Nullable(Of Decimal))("Площадь_га") <> 0 _
                                         Or _
                                        r_.Field(Of Nullable(Of Decimal))("УстЕжОбъём") <> 0 _
                                         Or _
                                        r_.Field(Of Nullable(Of Decimal))("Цена_нач_ставка_ед") <> 0 _
                                         Or _
                                        r_.Field(Of Nullable(Of Decimal))("Цена_начальная_ед") <> 0 _
                                         Or _
                                        r_.Field(Of Nullable(Of Decimal))("Цена_аукциона_ед") <> 0 _
                                         Or _
                                        r_.Field(Of Nullable(Of Decimal))("Цена_нач_ставка_лот") <> 0 _
                                         Or _
                                        r_.Field(Of Nullable(Of Decimal))("Цена_начальная_лот") <> 0 _
                                         Or _
                                        r_.Field(Of Nullable(Of Decimal))("Цена_аукциона_лот") <> 0).
                            Select(Function(row_) Mid(row_.Field(Of String)("КодВидИсп"), 1, 2)).
                            Distinct().ToList()

                ' условие по префиксам кодов: (КодВидИсп LIKE '01*' OR КодВидИсп LIKE '02*' ...)
                strfilter += IIf(strfilter <> "", " AND (", "(") + "КодВидИсп LIKE '" + String.Join("*' OR КодВидИсп LIKE '", listPrefixes) + "*')"
            End If

            ' The filter is applied first, and then m_ИзменитьВидИсп is called.
            bsGrid.Filter = strfilter
            m_ИзменитьВидИсп()
        Catch ex As Exception
            MsgBox("Ошибка при настройке фильтров: " + vbNewLine & ex.Message, vbExclamation, "Ошибка")
        End Try
    End Sub

    Private Sub cmbox_ВидПользования_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbox_ВидПользования.SelectedIndexChanged
        ' Choosing a specific use type unchecks the empty-cell filter, so the two conditions do
        ' not both apply after this change.
        If cmbox_ВидПользования.SelectedItem(0) <> "00" Then checkbox_Empty.Checked = False
        m_Фильтры()
    End Sub
#End Region

#Region "Настройка столбцов грида после привязки"

    Private Sub dtGrid_DataBindingComplete(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dtGrid.DataBindingComplete
        Cursor.Current = Cursors.WaitCursor
        ' The wait cursor is set before the columns are looped over. With Programmatic sort mode,
        ' clicking a header does not reorder the rows.
        For Each column As DataGridViewColumn In dtGrid.Columns
            ' сортировка щелчком по заголовку отключена
            column.SortMode = DataGridViewColumnSortMode.Programmatic
        Next
    End Sub

#End Region

#Region "Проверка на числа при вводе данных в некоторых ячейках "
    Private Sub dtGrid_EditingControlShowing(sender As Object, e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dtGrid.EditingControlShowing
        Dim listCols As String() = {"УстЕжОбъём", "Площадь_га", "Цена_нач_ставка_ед", "Цена_начальная_ед", "Цена_аукциона_ед",
                                        "Цена_нач_ставка_лот", "Цена_начальная_лот", "Цена_аукциона_лот"}
        ' редактор ячеек общий: обработчик снимается, чтобы не накапливался
        Dim tbEdit = TryCast(e.Control, TextBox)
        ' The grid reuses one editor text box across cells, so the handler is removed first.
        ' Otherwise it would stay on after moving to a non-numeric column, or be attached twice in
        ' a numeric one.
        If tbEdit IsNot Nothing Then RemoveHandler tbEdit.KeyPress, AddressOf TextBox_keyPress
        If dtGrid.CurrentCell.ColumnIndex <> -1 Then
            'Только в определенных ячейках
            If listCols.Contains(dtGrid.Columns(dtGrid.CurrentCell.ColumnIndex).Name) Then

                Dim tb = CType(e.Control, TextBox)
                'Для всех категорий - разрешим вводить только числа и запятую
                AddHandler tb.KeyPress, AddressOf TextBox_keyPress
            End If
        End If
    End Sub

    'Разрешено вводить в ячейку только числа или запятую
    Private Sub TextBox_keyPress(sender As Object, e As KeyPressEventArgs)
        ' Only typed comma (44), Enter (13), Backspace (8) and digits get through. Period and
        ' minus are blocked.
        If Not (Asc(e.KeyChar) = 44 OrElse Asc(e.KeyChar) = 13 OrElse Asc(e.KeyChar) = 8 OrElse IsNumeric(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub
#End Region

#End Region

End Class
