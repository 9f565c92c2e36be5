Imports System.Data.OleDb

Partial Public Class frmВводЛлот
    Inherits System.Windows.Forms.Form

#Region "Декларация переменных"

    '--01 Нет победителя
    '--02 Единственный УЧАСТНИК(есть -Заявка единственного участника, См. Стоимость  лесных насаждений)
    '--03 Единственный ПОБЕДИТЕЛЬ(Нет Заявки  единственного участника)
    '-- Следовательно, изменится и возможность ввода полей Цена. 
    '-- 'new' - добавить лот
    '-- 'edit' - изменить лот
#End Region

#Region "Декларация глобальных переменных"

    '-- строка SQL-запроса на добавление/на изменение лота  - для получения для введенных лесничества, номера и даты лота,
    '-- всевозможных видов использования в этом лесничестве

#End Region

#Region "Клик сохранить лот"
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Dim answer As String
        dtGrid.EndEdit() : bsGrid.EndEdit()
        answer = m_Save()

        If answer = "ПередумалПересохранять" Then
            Exit Sub

            'Если сохранение прошло успешно
        ElseIf answer = "" Then
            Me.Close()
        Else
            MsgBox("В введенных данных ошибка: " + answer + vbCrLf + "Невозможно сохранить лот", vbExclamation, "Ошибка")
        End If
    End Sub
#End Region

#Region "Проверки ввода "

    '-- Проверки ввода в поле Цены
    Private Sub txtbox_Price01_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtbox_Price01.KeyPress, txtbox_Price02.KeyPress, txtbox_Price03.KeyPress
        If (Asc(e.KeyChar) <> 44 AndAlso Asc(e.KeyChar) <> 13 AndAlso Asc(e.KeyChar) <> 8 AndAlso Not IsNumeric(e.KeyChar)) Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtbox_Sqrl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtbox_Sqrl.KeyPress
        If (Asc(e.KeyChar) <> 44 AndAlso Asc(e.KeyChar) <> 13 AndAlso Asc(e.KeyChar) <> 8 AndAlso Not IsNumeric(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    '-- Проверки ввода поле Номера лота
    Private Sub txtbox_NumLot_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtbox_NumLot.KeyPress, txtbox_Z.KeyPress
        If (Asc(e.KeyChar) <> 13 AndAlso Asc(e.KeyChar) <> 8 AndAlso Not IsNumeric(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub
#End Region

#Region "Проверки Ввода - При потере фокуса"
    Private Sub txtbox_Sqrl_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles txtbox_Sqrl.Validated
        Dim num As Decimal = 0
        If sender.Text <> "" Then
            Decimal.TryParse(sender.Text.ToString, num)
        End If
        If {"txtbox_Price1", "txtbox_Price2", "txtbox_Price3"}.Contains(sender.Name) Then
            sender.Text = Math.Round(num, 2)
        ElseIf sender.Name = "txtbox_Sqrl" Then
            sender.Text = Math.Round(num, 4)
            If CDec(sender.Text) > 0 Then
                If Not String.IsNullOrEmpty(txtbox_Price21.Text) Then txtbox_Price11.Text = Math.Round(txtbox_Price21.Text / sender.Text, 2)
                If Not String.IsNullOrEmpty(txtbox_Price22.Text) Then txtbox_Price12.Text = Math.Round(txtbox_Price22.Text / sender.Text, 2)
                If Not String.IsNullOrEmpty(txtbox_Price23.Text) Then txtbox_Price13.Text = Math.Round(txtbox_Price23.Text / sender.Text, 2)
            End If
        End If
    End Sub
#End Region

#Region "Изменение поля со значением ВЫБОРА ПОБЕДИТЕЛЯ"
    Private Sub cmbox_WinnerMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbox_WinnerMode.SelectedIndexChanged

        '-- Устанавливаем значение ВЫБОРА ПОБЕДИТЕЛЯ
        If Not modeLoading Then
            cdlotOs = cmbox_WinnerMode.SelectedItem(0).ToString
        End If

        '-- Изменяем  ВОЗМОЖНЫЕ ВИДЫ ИСПОЛЬЗОВАНИЯ!!!
        m_ИзменитьВидИсп()

        '-- Выбираем ОРГАНИЗАЦИЮ (победителя)  в зависимости  от выбора Победителя
        If cdlotOs <> "01" Then
            cmbox_Org.Enabled = True
        Else
            cmbox_Org.Text = " "
            cmbox_Org.Enabled = False
        End If

        '-- При отсутствии победителя  - НЕТ ПОБЕДИТЕЛЯ ИЛИ АУКЦИОНА
        '-- очищаем значения Цены аукциона
        m_НетПобедЧистимЦену()
    End Sub
#End Region

#Region "Очистка ЦЕН"
    '-- При отсутствии победителя  - НЕТ ПОБЕДИТЕЛЯ ИЛИ АУКЦИОНА
    '-- очищаем значения Цены аукциона
    Private Sub m_НетПобедЧистимЦену()
        Dim listCenyAuk = New List(Of String)({"Цена_аукциона_лот", "Цена_аукциона_ед"})
        Try
            If cdlotOs = "01" Then
                For Each dr_ As DataRow In ds.Tables("ВидыИспользования").Rows
                    For Each clName As String In listCenyAuk
                        dr_(clName) = DBNull.Value
                    Next
                Next

                'Обнуляем Цены
                Price13_ = Nothing
                Price23_ = Nothing
                'Выставляем обнулённые значения цен в форме
                Me.txtbox_Price13.Text = Me.Price13_
                Me.txtbox_Price23.Text = Me.Price23_
            End If
        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation, "Ошибки")
        End Try
    End Sub
#End Region

#Region "Обновление списка лесничества(отображение)"
    Public Sub m_ОбновлениеСписковСубЛесн( _
                                           ByRef cmb As ComboBox
                                         )
        Try
            Dim dv As DataView = ds.Tables("Словарь_Лесничеств_БезВсе").DefaultView
            With cmb
                Dim strFilter As String = "КодСубъектаРФ='" & codeSub & "'"

                'Выбираем вычисленное лесничество из Таблицы Аукционы(состоим точно в текущем аукционе)
                If (aukLes <> "" And aukLes <> "00") Then
                    strFilter &= " AND КодЛесничества='" & aukLes & "'"
                End If

                'Если НЕ передано лесничество, то выводим список лесничеств в субъекте и с кодом 00
                If (aukLes = "00" Or aukLes = "") Then
                    strFilter &= " OR КодСубъектаРФ='00'"
                End If

                dv.RowFilter = strFilter
                .DataSource = dv
                .DisplayMember = "НаименованиеЛесничества"
                .ValueMember = "КодЛесничества"
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            MsgBox("Ошибка при заполнении списков Словарь_СубъектовРФ.mdb - ОбновлениеСписковСубЛесн", vbExclamation, "Oшибка")
        End Try
    End Sub
#End Region

#Region "Получаем список видов разреш. исп. для выбора для лота"
    Public Sub m_ВзятьДанныеВиды()
        Try
            '-- Задаем подключение к базе
            Using conn As New OleDbConnection(String.Format(strConnBD, strBD))

                Try
                    conn.Open()

                    '-- Если уже существует, то Удаляем таблицу
                    If ds.Tables.Contains("ВидыИспользования") Then
                        ds.Tables.Remove("ВидыИспользования")
                    End If

                    '-- Получаем строку для получения видов использования
                    '-- Зависит от того является ли вводимый аукцион, новым или редактируем мы его
                    If mode_ = "new" Then
                        '-- получаем строку для Нового аукциона
                        strQueryView = strQueryViewNew
                    Else
                        '-- получаем строку для открытого редактирования аукциона
                        strQueryView = String.Format(strQueryViewEdit, codeYear, codeSub,
                                                     aukLes, cdLes_, dateConvert(aukDate),
                                                     aukNum, lotNum)
                        '-- ПАРАМЕТРЫ ЗАПРОСА 
                        '-- 0 - Код года; 1 - код субъекта; 2 - код лесничества аукциона; 3 - код лесничества лота; 4 - дата аукциона;
                        '-- 5 - номер аукциона; 6 - номер лота
                    End If

                    '-- открываем, выполняем и закрываем
                    Using adp As New OleDbDataAdapter(strQueryView, conn)

                        adp.Fill(ds, "ВидыИспользования")
                    End Using

                    '-- при появлении нового лота добавляем служебные столбцы
                    If mode_ = "new" Then
                        '-- задаём наименования новых столбцов для таблицы ds.Tables("ВидыИспользования")
                        '-- выставляем им ТИП данных, даём значение-ПО_УМОЛЧ. - 0, СВОЙСТВО - unique - False
                        Dim listServCols As String() = New String() {
                             "Площадь_га",
                             "УстЕжОбъём", "Цена_нач_ставка_лот", "Цена_начальная_лот", "Цена_аукциона_лот",
                             "Цена_нач_ставка_ед", "Цена_начальная_ед", "Цена_аукциона_ед"
                        }

                        For Each servColName As String In listServCols
                            Dim col As New DataColumn()

                            With col
                                .ColumnName = servColName
                                .DataType = Type.GetType("System.Decimal")
                                .DefaultValue = 0.0
                                .Unique = False
                            End With

                            '-- удаляем имеющуюся в таблице колонку с таким названием
                            ds.Tables("ВидыИспользования").Columns.Remove(servColName)
                            '-- затем добавляем новую с таким же названием
                            ds.Tables("ВидыИспользования").Columns.Add(col)
                        Next

                    End If

                    '-- обозначаем bdNavigator для доступа к данным
                    With dtGrid
                        bsGrid = New BindingSource(ds, "ВидыИспользования")
                        bdNavigator.BindingSource = bsGrid
                        .DataSource = bsGrid
                    End With

                    conn.Close()
                Catch ex As Exception
                    MsgBox(ex.Message, vbExclamation, "Error")
                End Try

                '-- Задаём ШИРИНУ, ЦВЕТ ФОНА и значение ДОСТУПНОСТИ ДЛЯ ИЗМЕНЕНИЯ ПОЛЯ грида

                '-- 1) Словарь для задания ШИРИНЫ в ПИКСЕЛЯХ колонок
                Dim dictControl_width As New Dictionary(Of String, Integer)
                dictControl_width.Add("ЕдИзм", 52)
                dictControl_width.Add("Вид2", 450)
                dictControl_width.Add("КодСтроки", 40)

                '-- 2) Настройка свойств и ВЫРАВНИВАНИЯ этих столбцов в гриде
                Dim lstControlsCenterAlign = New List(Of String) From {"ЕдИзм", "КодСтроки"}
                For Each kvp As KeyValuePair(Of String, Integer) In dictControl_width
                    dtGrid.Columns(kvp.Key).ReadOnly = True
                    dtGrid.Columns(kvp.Key).DefaultCellStyle.BackColor = Color.Silver
                    dtGrid.Columns(kvp.Key).Frozen = True
                    dtGrid.Columns(kvp.Key).Width = kvp.Value
                    If lstControlsCenterAlign.Contains(kvp.Key) Then
                        dtGrid.Columns(kvp.Key).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    End If
                Next

                '-- 3) ПРОВЕРКА НА ОТОБРАЖАЕМОСТЬ КОЛОНОК ГРИДА
                For i As Integer = 0 To dtGrid.ColumnCount - 1

                    '-- скрываем ЛИШНИЕ колонки ПО НАЗВАНИЮ в грид вью
                    If listHiddenColumns.Contains(dtGrid.Columns(i).Name) Then
                        dtGrid.Columns(i).Visible = False
                    End If

                    '-- простановка ЗАГОЛОВКОВ
                    dtGrid.Columns(i).HeaderText = listShownCaption.Item(i)
                Next

                '-- 4) ФОРМАТИРОВЩИКИ: количество знаков в цифрах, если с дробной частью то ВСЕГДА округление до 2 знаков после запятой(.00)
                Dim listControlsForFormatted = New String() {
                    "УстЕжОбъём", "Площадь_га",
                    "Цена_нач_ставка_лот", "Цена_начальная_лот", "Цена_аукциона_лот",
                    "Цена_нач_ставка_ед", "Цена_начальная_ед", "Цена_аукциона_ед"
                }

                For Each controlCol As String In listControlsForFormatted
                    dtGrid.Columns(controlCol).DefaultCellStyle.Format = _
                    IIf(
                        {"УстЕжОбъём", "Площадь_га"}.Contains(controlCol), _
                        "N4", "N2"
                       )
                Next

                '-- цвет выделения ячейки не должен меняться при клике
                dtGrid.DefaultCellStyle.SelectionBackColor = dtGrid.DefaultCellStyle.BackColor

                '-- визуально обновляется
                dtGrid.PerformLayout()
            End Using

        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation, "Ошибки")
        End Try
    End Sub
#End Region

#Region "Изменения  возможных видов использования согласно выбранному Виду Победителя"
    Private Sub m_ИзменитьВидИсп()
        '-- Выходим из набора операций, если не выбрана единица цены
        If IsNothing(cmbox_Ed.SelectedItem) Then
            Exit Sub
        End If

        '-- действие при ВЫБОРЕ ПО ЕДИНИЦЕ С ЦЕНОЙ
        Dim strEd As String = IIf(cmbox_Ed.SelectedItem.ToString = "За единицу измерения", "ед", "лот")

        '-- действие при ДОСТУПНОСТИ ПОЛЕЙ дла ввода если ССЗПОБ не равно "Нет победителя"
        Dim flagCena As Boolean = True
        cdlotOs = cmbox_WinnerMode.SelectedItem(0).ToString

        ' передаем в переменную 'cdlotOs' для обращения сразу значение из листа по нулевому значению
        If cdlotOs = "01" Then
            flagCena = False
        End If


        '-- Цикл для изменения полей во вводе лота из грида
        For indexRowGrid As Integer = 0 To dtGrid.Rows.Count - 1
            '-- Доступность ППЛ-площади либо полностью, либо если не установлен вид использования в 1000000,
            '-- то работаем с площадями
            If dtGrid.Rows(indexRowGrid).Cells("КодВидИсп").Value.ToString <> "01000000" _
                 And Mid(dtGrid.Rows(indexRowGrid).Cells("КодВидИсп").Value.ToString, 1, 2) = "01" Then
                dtGrid.Rows(indexRowGrid).Cells("Площадь_га").ReadOnly = True
                dtGrid.Rows(indexRowGrid).Cells("Площадь_га").Style.BackColor = Color.Silver
            End If

            '-- Запрещать заполнять объём, если ТЕКУЩИЙ ВИД-исп не позволяет
            If Not dtGrid.Rows(indexRowGrid).Cells("ДоступОбъем").Value Then
                dtGrid.Rows(indexRowGrid).Cells("УстЕжОбъём").ReadOnly = True
                dtGrid.Rows(indexRowGrid).Cells("УстЕжОбъём").Style.BackColor = Color.Silver
            End If

            '-- Определяем, доступна ли для ввода Цена
            Dim flagPositionCena As Boolean = (dtGrid.Rows(indexRowGrid).Cells("ДоступЦена").Value)

            '-- ПРИСВАЕВАЕМ ВЫЧИСЛЕННЫЕ ЗНАЧЕНИЯ НА ДОСТУПНОСТЬ ЯЧЕЕК ЦЕН в гриде
            Dim listDost_Conrol As String() = New String() {"Цена_нач_ставка_", "Цена_начальная_"}

            For Each strDost As String In listDost_Conrol
                Dim EdLot As String() = New String() {"ед", "лот"}
                For Each Ed As String In EdLot

                    dtGrid.Rows(indexRowGrid).Cells(strDost & Ed).ReadOnly =
                        (IIf(flagPositionCena = False, True, IIf(strEd = Ed, False, True)))

                    dtGrid.Rows(indexRowGrid).Cells(strDost & Ed).Style.BackColor =
                        (IIf((flagPositionCena = False), Color.Silver, IIf(strEd = Ed, SystemColors.Window, Color.Silver)))
                Next
            Next


            '-- Цена_аукциона как цены которые выставляются после изменения состояния аукциона
            Dim listCena_aukcion As String() = New String() {"Цена_аукциона_"}

            For Each strCenaAuk As String In listCena_aukcion
                Dim EdLot As String() = New String() {"ед", "лот"}
                For Each Ed As String In EdLot
                    '-- НАСТРОЙКА ЗНАЧЕНИЯ readonly ЯЧЕЕК ГРИДА - ДЛЯ ЦЕН-АУКЦИОНА ЕД И ЛОТ соотвественно
                    dtGrid.Rows(indexRowGrid).Cells(strCenaAuk & Ed).ReadOnly =
                        (IIf(flagPositionCena = False, True, IIf(strEd = Ed, flagCena = False, True)))

                    '-- НАСТРОЙКА ЦВЕТА ФОНА ЯЧЕЕК ГРИДА - ДЛЯ ЦЕН-АУКЦИОНА ЕД И ЛОТ соотвественно
                    dtGrid.Rows(indexRowGrid).Cells(strCenaAuk & Ed).Style.BackColor =
                        IIf(
                        flagPositionCena = False, Color.Silver,
                            (IIf((strEd = Ed), IIf(flagCena, SystemColors.Window, Color.Silver), Color.Silver))
                    )
                Next
            Next

        Next

    End Sub
#End Region

#Region "Получаем список видов пользования для выбора для лота"
    Private Sub m_ВзятьВидыПользования()

        '-- Задаем строку-подключение к базе
        Using conn As New OleDbConnection(String.Format(strConnBD, strBD))

            Try
                '-- открываем, выполняем и закрываем
                conn.Open()

                '-- Строка SQL-запроса получает виды пользования
                Using adp As New OleDbDataAdapter( _
                                        "SELECT DISTINCT Mid([КодВидИсп],1,2) AS КодВид, Вид1 " &
                                        "FROM Сп_ВидИспользования " &
                                        "UNION SELECT '00', '(Все)' FROM Сп_ВидИспользования;", conn
                                                 )
                    '-- удаляем таблицу из DS, если она там есть
                    If ds.Tables.Contains("Сп_ВидИспользования") Then
                        ds.Tables.Remove("Сп_ВидИспользования")
                    End If

                    adp.Fill(ds, "Сп_ВидИспользования")
                End Using

                '-- Заполняем список видов исп. КодВида
                Dim dv As DataView
                dv = ds.Tables("Сп_ВидИспользования").DefaultView

                With cmbox_ВидПользования.ComboBox
                    dv.RowFilter = ""
                    .DisplayMember = "Вид1"       'То что видим в списке
                    .ValueMember = "КодВид"        'То что програм использ
                    .DataSource = dv
                    .SelectedIndex = 0
                End With

            Catch ex As Exception
                MsgBox(ex.Message, vbExclamation, "Ошибки")
            Finally
                conn.Close()
            End Try
        End Using

    End Sub
#End Region

End Class
