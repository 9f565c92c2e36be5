' Reads the settings row of с_Вход into the shared codeSub, codeLes, codeYear and codePeriod,
' loads dictionary tables into the shared DataSet ds, and binds filtered DataViews of those tables
' to combo boxes. The combo routines build their RowFilter from the shared codes and look tables
' up in ds by name, so m_взятьВходНастройки and m_ВзятьСловари need to have run first; a missing
' table or an empty view raises inside them and is caught there. Other routines clear or update
' с_Вход and the data tables, import data tables from .mdb/.dat files in the Загрузка folder,
' write a gzip copy of the database for sending, and run control queries that fill с_Контроль and
' write a text report. Every routine that touches the program's database opens its own connection
' to strBD inside a Using block, so none stays open after the call.
Option Strict Off
Imports System.Data.OleDb


Module m_Functions
    ''' <summary>
    ''' Columns are read back by position in m_взятьВходНастройки: 0 into codeSub, 1 into codeLes, 2
    ''' into codeYear, 3 into codePeriod, so reordering the SELECT list moves values into the wrong
    ''' variables.
    ''' </summary>
    Public query_GetSet As String = "SELECT КодСубъектаРФ, КодЛесничества, Год, Период FROM с_Вход;"
    ''' <summary>
    ''' Names for the DataTables that m_ВзятьСловари creates in ds; entry i receives the result of
    ''' listCmd(i), so the two arrays must stay in step, and the combo routines look these tables up
    ''' by the same names.
    ''' </summary>
    Private listDct() As String = {"Словарь_СубъектовРФ", "Словарь_Лесничеств", "Словарь_Лесничеств_БезВсе", "Сп_Год", "Сп_ПериодОтчёта", "Словарь_ЛесничествСуб"}
    ''' <summary>
    ''' Queries for listDct by index. The second and sixth add synthetic rows through UNION with
    ''' constant SELECTs: '00','00','(Все)', and '00','*',' (Все)' plus '00','00',' Субъект'. Their
    ''' subject code '00' is what the OR КодСубъектаРФ='00' branches of the combo filters let
    ''' through. A constant SELECT ... FROM a table yields rows only when that table has rows, and
    ''' UNION drops duplicates, so an empty Словарь_Лесничеств gives no synthetic row while a filled
    ''' one gives exactly one per constant SELECT.
    ''' </summary>
    Private listCmd() As String = {
            "SELECT * FROM Словарь_СубъектовРФ ORDER BY НаименованиеСубъектаРФ;",
            "SELECT * FROM Словарь_Лесничеств ORDER BY НаименованиеЛесничества UNION SELECT '00','00','(Все)' FROM Словарь_Лесничеств;", "SELECT * FROM Словарь_Лесничеств ORDER BY НаименованиеЛесничества;", "SELECT * FROM Сп_Год ORDER BY Год;", "SELECT * FROM Сп_ПериодОтчёта;", "SELECT * FROM Словарь_Лесничеств ORDER BY НаименованиеЛесничества UNION SELECT '00','*',' (Все)' FROM Словарь_Лесничеств UNION SELECT '00','00',' Субъект' FROM Словарь_Лесничеств;"}

    ''' <summary>
    ''' Copies the first row of с_Вход into the four shared codes; further rows are ignored. With no
    ''' rows the codes keep whatever they held before and the result is still True; False comes only
    ''' from an exception, such as a database that cannot be opened.
    ''' </summary>
    Public Function m_взятьВходНастройки() As Boolean

        Try

            Using cn As New OleDbConnection(String.Format(strConnBD, strBD))
                cn.Open()
                Dim cmd As New OleDbCommand(query_GetSet, cn)
                Dim dr As OleDbDataReader = cmd.ExecuteReader()
                If dr.HasRows Then
                    dr.Read()
                    codeSub = dr(0).ToString
                    codeLes = dr(1).ToString
                    codeYear = dr(2).ToString
                    codePeriod = dr(3).ToString
                End If
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds an Access date literal by slicing fixed character positions, so the input must be
    ''' laid out as dd.MM.yyyy: characters 4-5 become the month, 1-2 the day and 7-10 the year,
    ''' giving #MM/dd/yyyy#. A DateTime argument is first turned into text by the current culture,
    ''' and the slices are taken from that text.
    ''' </summary>
    Public Function dateConvert(ByVal dt_ As String) As String
        Return $"#{Mid(dt_, 4, 2)}/{Mid(dt_, 1, 2)}/{Mid(dt_, 7, 4)}#"
    End Function

    ''' <summary>
    ''' Обновление томблиц в dataset из БД (фаил проэкта)
    ''' </summary>
    Public Function m_ВзятьСловари() As Boolean
        Try
            For Each tbl As String In listDct
                ' Existing tables are removed first because adding a DataTable whose name is
                ' already in the collection throws, so repeated calls rebuild ds from the
                ' database.
                If ds.Tables.Contains(tbl) Then ds.Tables.Remove(tbl)
            Next
            ' The count check guards the index pairing of the loop below; a mismatch is raised as
            ' MyException and reported through the first Catch.
            If Not listCmd.Count = listDct.Count Then
                Throw New MyException("Не сходится количество таблиц и запросов!")
            End If

            Using cn As New OleDbConnection(String.Format(strConnBD, strBD))

                cn.Open()
                'Для каждого элемента из списка запросов будет создаваться DataTable с именем из списка наименований таблиц
                For i As Integer = 0 To listCmd.Count - 1
                    ' Each query gets its own adapter on the already open connection; Fill creates
                    ' the columns from the query result and loads the rows, and the table is added
                    ' under the matching listDct name, which is how m_обновитьСпискиСубЛесн and
                    ' the other combo routines find it.
                    Using dAdptr As New OleDbDataAdapter(listCmd(i), cn)
                        Dim dt As New DataTable(listDct(i))
                        dAdptr.Fill(dt)
                        ds.Tables.Add(dt)
                    End Using
                Next
            End Using
            Return True

        Catch ex As MyException
            MsgBox("Ошибка при заполнении словарей: " & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Oшибка")
            Return False
        Catch ex As Exception
            ' Any other failure, for example a dictionary table missing from the database, shows
            ' the same message; tables added to ds before the failure stay there.
            MsgBox("Ошибка при заполнении словарей: " & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Oшибка")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Reads the two coefficients for the year stored in с_Вход by joining it to Коэффициенты on
    ''' Год and keeps the first row's values in ratio1 and ratio2. With no matching row it exits and
    ''' the ratios keep their previous values; a value that does not parse sets the ratio to 0, as
    ''' Decimal.TryParse does, and any exception is swallowed.
    ''' </summary>
    Public Sub m_ВзятьКоэффициенты()
        Try
            Dim sql As String = "SELECT Rt.КоэффицииентНеЗаготовка, Rt.КоэффицииентЗаготовка FROM с_Вход  As Yr INNER JOIN Коэффициенты AS Rt ON Yr.Год = Rt.Год;"

            Using cn As New OleDbConnection(String.Format(strConnBD, strBD))
                cn.Open()
                Using dAd As New OleDbDataAdapter(sql, cn)
                    Dim dt As New DataTable("Коэффициенты")
                    dAd.Fill(dt)
                    If dt.Rows.Count = 0 Then Exit Sub
                    Decimal.TryParse(dt.Rows(0)(0).ToString, ratio1)
                    Decimal.TryParse(dt.Rows(0)(1).ToString, ratio2)
                End Using
            End Using
        Catch ex As Exception
        End Try
    End Sub

    '' <summary>
    '' Обновление списков ComboBox по вхождению (фаил 130ОИП_Вход *.mdb). Если формы Импорт и Экспорт предусмотрена загрузка таблиц: Словарь_Лесничеств.mdb и Словарь_СубъектовРФ.mdb, то следует использовать m_ОбновлениеСписковСубЛесн
    '' </summary>
    Public Sub m_обновитьСпискиСубЛесн(ByRef cmbox_СубъектРФ As ComboBox, ByRef cmbox_Лесничество As ComboBox, Optional ByVal Mode As Integer = 0, Optional ByVal modeForm As Integer = 4)
        ' With Mode = 0 the subject combo is rebound first; any other Mode leaves its binding as
        ' it is and only the forestry combo is rebuilt, using the subject selected there when
        ' codeSub is empty.
        Try
            Dim dv As DataView
            Dim cb As ComboBox

            If Mode = 0 Then
                dv = ds.Tables("Словарь_СубъектовРФ").DefaultView
                cb = cmbox_СубъектРФ
                ' DefaultView belongs to the shared table in ds and keeps its RowFilter between
                ' calls, so it is cleared before a new filter is applied.
                dv.RowFilter = "" 'обнуляем фильтр во вьюхе
                cb.DisplayMember = "НаименованиеСубъектаРФ"
                cb.ValueMember = "КодСубъектаРФ"
                ' Once codeSub is set the list shrinks to that single subject and SelectedIndex =
                ' 0 selects it; with an empty code all subjects stay listed and the first is
                ' selected. An empty view makes SelectedIndex = 0 throw, which lands in the Catch
                ' below.
                If Not codeSub = "" Then dv.RowFilter = "КодСубъектаРФ='" & codeSub & "'" 'накладываем фильтр на DataView() 
                cb.DataSource = dv
                cb.SelectedIndex = 0
                cb = Nothing
            End If
            ' Copy gives a private table, so this filter and sort do not change the DefaultView of
            ' Словарь_Лесничеств in ds, which m_ОбновлениеСписковСубЛеснTool filters in place.
            dv = ds.Tables("Словарь_Лесничеств").Copy().DefaultView
            cb = cmbox_Лесничество
            ' Subject code: codeSub when set, else the first column of the selected subject row (a
            ' DataRowView). IIf evaluates both branches, so cmbox_СубъектРФ needs a selected item
            ' even when codeSub is set; otherwise the call throws and the error message is shown.
            Dim st As String = "КодСубъектаРФ='" & IIf(Not codeSub = "", codeSub, cmbox_СубъектРФ.SelectedItem(0)) & "'"

            ' Worked filter: codeSub "77" and codeLes "05" give "КодСубъектаРФ='77' AND
            ' КодЛесничества='05'", a single forestry.
            If Not codeLes = "" And Not codeLes = "00" Then
                st &= " AND КодЛесничества='" & codeLes & "'"
            End If
            ' When no single forestry is chosen ("" or "00") the filter becomes
            ' "КодСубъектаРФ='77' OR КодСубъектаРФ='00'", listing all forestries of the subject
            ' plus the synthetic "(Все)" row from listCmd. The two conditions exclude each other,
            ' so exactly one clause is appended.
            If codeLes = "00" Or codeLes = "" Then st &= " OR КодСубъектаРФ='00'"

            dv.RowFilter = st
            dv.Sort = "НаименованиеЛесничества"
            cb.DataSource = dv
            cb.DisplayMember = "НаименованиеЛесничества"
            cb.ValueMember = "КодЛесничества"
            ' The first row of the sorted view is selected; with a specific codeLes it is the only
            ' row.
            cb.SelectedIndex = 0
            cb = Nothing

        Catch ex As Exception
            MsgBox("Ошибка при заполнении списков Словарь СубъектовРФ  - ОбновлениеСписковСубЛесн", MsgBoxStyle.Exclamation, "Oшибка")
        End Try
    End Sub

    ''' <summary>
    '''Заполнение и обновление списков основной формы(по значениям из таблицы с_Вход.mdb) 
    ''' </summary>
    Public Sub m_ОбновитьСпПериод(ByRef cmbox_Год As ComboBox, ByRef cmbox_Период As ComboBox)
        ' Binds the period and year combos to the DefaultView of the shared ds tables without
        ' copying them, so the filters set here stay on those views after the call and apply to
        ' anything else bound to them.
        Try

            'региструем вьхаки
            Dim dv_Per As DataView = ds.Tables("Сп_ПериодОтчёта").DefaultView
            Dim cb_Per As ComboBox = cmbox_Период
            dv_Per.RowFilter = "" 'обнуляем фильтр во вьюхе 
            cb_Per.DisplayMember = "Наименование"
            cb_Per.ValueMember = "КодПериодаОтчёта"
            ' A stored codePeriod narrows the list to that one period, which SelectedIndex = 0
            ' then selects; with an empty code the full list is shown and its first entry
            ' selected.
            If Not codePeriod = "" Then dv_Per.RowFilter = "КодПериодаОтчёта='" & codePeriod & "'" 'накладываем фильтр на DataView()       
            cb_Per.DataSource = dv_Per ' заполняем комбобокс отфильтрованным источником данных 
            cb_Per.SelectedIndex = 0
            cb_Per = Nothing

            ' The year part follows the same pattern on the ГодОтчёта column; an error in the
            ' period part skips this part, and either failure shows the one message below.
            Dim dv_Year As DataView = ds.Tables("Сп_ГодОтчёта").DefaultView
            Dim cb_Year As ComboBox = cmbox_Год
            dv_Year.RowFilter = "" 'обнуляем фильтр во вьюхе    
            cb_Year.DisplayMember = "ГодОтчёта"
            cb_Year.ValueMember = "ГодОтчёта"
            If Not codeYear = "" Then dv_Year.RowFilter = "ГодОтчёта='" & codeYear & "'" 'накладываем фильтр на DataView()    
            cb_Year.DataSource = dv_Year ' заполняем комбобокс отфильтрованным источником данных 
            cb_Year.SelectedIndex = 0
            cb_Year = Nothing
        Catch ex As Exception
            MsgBox("Ошибка при заполнении списков Период - m_ОбновитьСпПериод", MsgBoxStyle.Exclamation, "Oшибка")
        End Try
    End Sub


    ''' <summary>
    '''Обновление списков переода ОТЧЕТНОГО 
    ''' </summary>
    Public Sub m_ОбновитьСписокПериод(ByRef cmbox_Период As ComboBox)
        Try

            ' Unlike m_ОбновитьСпПериод the period table is copied first, so the filter on this
            ' view stays private to cmbox_Период and the shared DefaultView is left as it was.
            Dim dv_Per As DataView = ds.Tables("Сп_ПериодОтчёта").Copy().DefaultView
            Dim cb_Per As ComboBox = cmbox_Период
            dv_Per.RowFilter = "" 'обнуляем фильтр во вьюхе 
            cb_Per.DisplayMember = "Наименование"
            cb_Per.ValueMember = "КодПериодаОтчёта"
            If Not codePeriod = "" Then dv_Per.RowFilter = "КодПериодаОтчёта='" & codePeriod & "'" 'накладываем фильтр на DataView()       
            cb_Per.DataSource = dv_Per ' заполняем комбобокс отфильтрованным источником данных 
            cb_Per.SelectedIndex = 0
            cb_Per = Nothing
        Catch ex As Exception
            MsgBox("Ошибка при заполнении списков Период - m_ОбновитьСпПериод", MsgBoxStyle.Exclamation, "Oшибка")
        End Try
    End Sub
    ''' <summary>
    '''Обновление списков годов ОТЧЕТНОГО 
    ''' </summary>
    Public Sub m_ОбновитьСписокГод(ByRef cmbox_Год As ComboBox)
        Try

            ' Same scheme as m_ОбновитьСписокПериод on a copy of Сп_Год, filtering on Год;
            ' failures, including an empty view at SelectedIndex = 0, are swallowed without a
            ' message.
            Dim dv As DataView = ds.Tables("Сп_Год").Copy().DefaultView
            Dim cb As ComboBox = cmbox_Год
            dv.RowFilter = "" 'обнуляем фильтр во вьюхе 
            cb.DisplayMember = "Год"
            cb.ValueMember = "Год"
            If Not codeYear = "" Then dv.RowFilter = "Год='" & codeYear & "'" 'накладываем фильтр на DataView()       
            cb.DataSource = dv  ' заполняем комбобокс отфильтрованным источником данных 
            cb.SelectedIndex = 0
            cb = Nothing
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Asks for confirmation, then deletes every row of each table named in listTables and resets
    ''' the four shared codes to "", so later combo refreshes show full lists and m_кнопкаСохрВход
    ''' turns back to "Подтвердить". param only changes the wording of the prompt and its title.
    ''' Returns False on Cancel, before anything is deleted, or on an error; tables emptied before
    ''' an error stay empty because no transaction is used.
    ''' </summary>
    Public Function m_ОчиститьВход(Optional ByVal param As Boolean = True) As Boolean
        Dim result As DialogResult
        Try
            ' ChrW(160) is a non-breaking space, so "Отмена" stays on the same line as the word
            ' before it when the message box wraps the text.
            result = MessageBox.Show($"ВНИМАНИЕ!{vbCrLf}При {IIf(param, "очистке БД", "изменении наименования организации")} будут удалены все данные! " &
                                              $"Для продолжения нажмите ОК, чтобы отменить действие" + ChrW(160) + "Отмена", IIf(param, "Очистка бд", "Настройка организации"),
                                              MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)
            ' Closing the box with the window's close button also yields Cancel for OKCancel
            ' buttons, so that path deletes nothing either.
            If result = DialogResult.Cancel Then m_ОчиститьВход = False : Exit Function
            Using cn As New OleDbConnection(String.Format(strConnBD, strBD))
                cn.Open()
                For Each tbl As String In listTables
                    Dim comand As New OleDbCommand
                    comand.Connection = cn
                    comand.CommandText = String.Format("DELETE FROM {0}", tbl)
                    comand.ExecuteNonQuery()
                Next
            End Using
            codeSub = ""
            codeLes = ""
            codeYear = ""
            codePeriod = ""
            MsgBox($"Выполнено.{vbCrLf & vbCrLf}" &
                                 $"Программа готова к настройке организации и периода.{vbCrLf} БД пуста.", MsgBoxStyle.Information, "Настройка организации")
            m_ОчиститьВход = True

        Catch ex As Exception
            MsgBox("Ошибка при попытке очистить БД", MsgBoxStyle.Exclamation, "Oшибка")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Reflects whether a value is stored: an empty value gives a red "Подтвердить" with Tag 0,
    ''' anything else a black "Изменить" with Tag 1, so Tag carries the same state as a number.
    ''' </summary>
    Public Sub m_кнопкаСохрВход(ByRef btn As Button, ByVal value As String)
        btn.Text = IIf(value = "", "Подтвердить", "Изменить")
        btn.ForeColor = IIf(value = "", Color.Red, Color.Black)
        btn.Tag = (IIf(value = "", 0, 1))
    End Sub
    ''' <summary>
    ''' With param True and a non-empty subject code, adds a row to с_Вход holding only the subject
    ''' and forestry codes; Год and Период are not written here, ИзменитьПериод and
    ''' ИзменитьПериодИлиГод set them on every row. The form state is then switched through
    ''' m_ДоступнФормы, enabling the work panels only when both codePeriod and codeYear are already
    ''' set.
    ''' </summary>
    Public Sub ИзменитьВход(ByVal param As Boolean, ByVal codeSub_ As String, ByVal codeLesn As String)
        If param Then
            If Not String.IsNullOrEmpty(codeSub_) Then
                Using cn As New OleDbConnection(String.Format(strConnBD, strBD))
                    cn.Open()
                    Dim cmd As New OleDbCommand
                    cmd.Connection = cn
                    ' OLE DB binds ? placeholders by position, so the parameter names are ignored
                    ' and the AddWithValue order must follow the column list: subject first,
                    ' forestry second.
                    cmd.CommandText = "INSERT INTO с_Вход (КодСубъектаРФ, КодЛесничества) VALUES(?, ?)"
                    cmd.Parameters.AddWithValue("@sub", codeSub_)
                    cmd.Parameters.AddWithValue("@les", codeLesn)
                    cmd.ExecuteNonQuery()
                End Using
            End If
        End If
        m_ДоступнФормы(param, codePeriod <> "" And codeYear <> "") 'При сохранении входных параметров делаем доступными
    End Sub
    ''' <summary>
    ''' Writes year and period into every row of с_Вход, since the UPDATE has no WHERE. The shared
    ''' codeYear and codePeriod are not changed here; m_взятьВходНастройки reads them back from the
    ''' table.
    ''' </summary>
    Public Sub ИзменитьПериод(codeYear_ As String, codePeriod_ As String, Optional mode As Boolean = True)
        Dim name() As String = {"Год", "Период"}
        Using cn As New OleDbConnection(String.Format(strConnBD, strBD))
            cn.Open()
            Dim cmd As New OleDbCommand
            cmd.Connection = cn
            ' name only supplies the two column names, giving "UPDATE с_Вход SET Год=?,
            ' Период=?;"; values go through positional parameters, @p1 to Год and @p2 to Период.
            cmd.CommandText = String.Format("UPDATE с_Вход SET {0}=?, {1}=?;", name(0), name(1))
            cmd.Parameters.AddWithValue("@p1", codeYear_)
            cmd.Parameters.AddWithValue("@p2", codePeriod_)
            cmd.ExecuteNonQuery()
        End Using
    End Sub
    ''' <summary>
    ''' Runs "SELECT  Lt." &amp; name &amp; strQuery, so strQuery must carry the rest of the
    ''' statement, starting with a FROM clause that aliases a table as Lt, e.g. name "Площадь_га"
    ''' with " FROM Лоты AS Lt WHERE ...". The reader is walked to the end and the first column of
    ''' the last row is returned, which may be DBNull; with no rows the result is "". The return
    ''' type is Object because none is declared.
    ''' </summary>
    Public Function ВзятьОсобенности(ByVal strQuery As String, ByVal name As String)
        Using cn As New OleDbConnection(String.Format(strConnBD, strBD))
            cn.Open()
            Dim cmd As New OleDbCommand
            cmd.Connection = cn
            cmd.CommandText = "SELECT  Lt." & name & strQuery

            Dim value As Object = ""
            Dim dr As OleDbDataReader = cmd.ExecuteReader()
            If dr.HasRows Then
                While dr.Read()
                    value = dr(0)
                End While
            End If
            cn.Close()
            Return value
        End Using
    End Function
    ''' <summary>
    ''' Sets the column named by name to value in every row of с_Вход; name goes into the SQL text
    ''' and must be a column of that table, e.g. "Период" gives "UPDATE с_Вход SET Период=?;".
    ''' </summary>
    Public Sub ИзменитьПериодИлиГод(ByVal name As String, ByVal value As String)
        Using cn As New OleDbConnection(String.Format(strConnBD, strBD))
            cn.Open()
            Dim cmd As New OleDbCommand
            cmd.Connection = cn
            cmd.CommandText = String.Format("UPDATE с_Вход SET {0}=?;", name)
            cmd.Parameters.AddWithValue("@value", value)
            cmd.ExecuteNonQuery()
        End Using
    End Sub
    ''' <summary>
    ''' param1 True disables cmbox_Субъект and cmbox_Лесничество and enables panel_0_Год and
    ''' panel_0_Период; False does the reverse. param2 True enables btn_Договоры, panel_1_Ведение
    ''' and panel_2_ОбменДанными and disables cmbox_ПериодR and cmbox_ГодR; the default False leaves
    ''' those panels disabled. ИзменитьВход passes codePeriod &lt;&gt; "" And codeYear &lt;&gt; ""
    ''' as param2.
    ''' </summary>
    Public Sub m_ДоступнФормы(ByVal param1 As Boolean, Optional ByVal param2 As Boolean = False) 'param1- Настройка чтоб не делать доступными списки и т.д. param2 - когда эта форма не нужна
        With frmГлавная
            .cmbox_Субъект.Enabled = Not param1
            .cmbox_Лесничество.Enabled = Not param1
            .panel_0_Год.Enabled = param1
            .panel_0_Период.Enabled = param1
            .btn_Договоры.Enabled = param2
            .cmbox_ПериодR.Enabled = Not param2
            .cmbox_ГодR.Enabled = Not param2
            .panel_1_Ведение.Enabled = param2

            .panel_2_ОбменДанными.Enabled = param2

        End With
    End Sub
    ''' <summary>
    ''' Val reads the character as a number, so '0' to '9' map to their digit and any other
    ''' character to 0; CByte fits it to 0..255 before widening to Int32. Example: '7' gives 7, 'A'
    ''' gives 0.
    ''' </summary>
    Public Function CharToInt(ByVal ch_ As Char) As Int32
        CharToInt = CByte(Val(ch_))
    End Function
    ''' <summary>
    ''' Appends strNew plus a line break to nameFile in code page 1251 when Param is True, or
    ''' replaces the whole file with that one line when Param is False; Импорт calls it with "" and
    ''' False to reduce the protocol to a single blank line. A missing file is created first. Any
    ''' exception, such as an invalid path or a locked file, is swallowed and nothing is written.
    ''' </summary>
    Public Sub WriterTXT(ByRef nameFile As String, ByRef strNew As String, Optional ByVal Param As Boolean = True)
        Try
            ' File.Create returns an open stream, which is closed at once so the StreamWriter
            ' below can open the same file.
            If Not System.IO.File.Exists(nameFile) Then Dim fs As System.IO.FileStream = System.IO.File.Create(nameFile) : fs.Close()

            Using SourceStream As New System.IO.StreamWriter(nameFile, Param, System.Text.Encoding.GetEncoding(1251))
                SourceStream.WriteLine(strNew)
                SourceStream.Dispose()
                SourceStream.Close()
            End Using
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Unlike dateConvert, this parses curDate through Month, Day and Year, so it follows the
    ''' current culture's date format, and the literal has no zero padding: the 5th day of month 3
    ''' gives "#3/5/" followed by the year and "#".
    ''' </summary>
    Public Function convertDate(ByVal curDate As String) As String
        Return $"#{Month(curDate)}/{DateAndTime.Day(curDate)}/{Year(curDate)}#"
    End Function

    ''' <summary>
    ''' Empties the three Данные_18ГЛР tables and returns "" on success or the exception text on
    ''' failure. There is no transaction, so tables deleted before a failure stay empty.
    ''' </summary>
    Public Function m_ОчиститьВсеДанные() As String
        Using cn As New OleDbConnection(String.Format(strConnBD, strBD))
            Try
                cn.Open()
                Dim comand As New OleDbCommand
                comand.Connection = cn

                For Each tab As String In New List(Of String) From {"Данные_18ГЛР_3_ПлощадьЛУ", "Данные_18ГЛР_2_ОбъектыЛУ", "Данные_18ГЛР_1_ПлощадьЛесн"}

                    comand.CommandText = $"DELETE FROM {tab}"
                    comand.ExecuteNonQuery()
                Next
            Catch ex As Exception
                Return ex.Message
            Finally
                cn.Close()
            End Try

        End Using
        Return ""
    End Function

    ''' <summary>
    ''' Same as m_ОчиститьВсеДанные but starting with Данные_18ГЛР_1_ПлощадьЛесн; the order decides
    ''' which tables are already empty when a later DELETE fails.
    ''' </summary>
    Public Function n_ОчиститьВсеДанные() As String
        Using cn As New OleDbConnection(String.Format(strConnBD, strBD))
            Try
                cn.Open()
                Dim comand As New OleDbCommand
                comand.Connection = cn

                For Each tab As String In New List(Of String) From {"Данные_18ГЛР_1_ПлощадьЛесн", "Данные_18ГЛР_2_ОбъектыЛУ", "Данные_18ГЛР_3_ПлощадьЛУ"}
                    comand.CommandText = $"DELETE FROM {tab}"
                    comand.ExecuteNonQuery()
                Next
            Catch ex As Exception
                Return ex.Message
            Finally
                cn.Close()

            End Try
        End Using
        Return ""
    End Function


    ''' <summary>
    ''' Deletes every row of АренднаяПлата; a failure is shown in a message box and nothing is
    ''' reported to the caller.
    ''' </summary>
    Public Sub m_ОчиститьАрендПлату()
        Using cn As New OleDbConnection(String.Format(strConnBD, strBD))
            Try
                cn.Open()
                Dim comand As New OleDbCommand("DELETE FROM АренднаяПлата", cn)
                comand.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибка")
            Finally
                cn.Close()
            End Try
        End Using
    End Sub


    ''' <summary>
    ''' True only when Данные_18ГЛР_2_ОбъектыЛУ has at least one row. The inner Catch turns open or
    ''' query failures into a silent False; the outer Catch with its message only sees errors
    ''' outside it, such as a connection string that the OleDbConnection constructor rejects.
    ''' </summary>
    Public Function m_ПроверкаНаДанные() As Boolean
        Dim result As Boolean = False
        Try
            Using cn As New OleDbConnection(String.Format(strConnBD, strBD))
                Try
                    cn.Open()
                    Dim cmd As New OleDbCommand("SELECT COUNT(*) FROM Данные_18ГЛР_2_ОбъектыЛУ", cn)
                    ' With Option Strict Off the scalar is compared late-bound; a COUNT(*) result
                    ' above 0 sets result.
                    If cmd.ExecuteScalar > 0 Then result = True
                Catch ex As Exception
                    Return result
                End Try
            End Using
            Return result
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибка")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens one of three folders under the program directory in the shell: 0 АрхивыДляПересылки, 1
    ''' Загрузка, 2 Выходные_документы. Returns "" on success or a message text; an index outside
    ''' 0..2 makes lst.Item throw, and that exception's message is returned.
    ''' </summary>
    Public Function m_OpenFolder(numFolder As Integer) As String

        Try
            Dim lst As New List(Of String) From {"АрхивыДляПересылки", "Загрузка", "Выходные_документы"}
            Dim str As String = Application.StartupPath & "\" & lst.Item(numFolder)
            If System.IO.Directory.Exists(str) Then
                Process.Start(str)
            Else
                Return "Не существует папки " + str + ". Это не правильно!"
            End If
            Return ""
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function


    ''' <summary>
    ''' Удаление договоров с пустым Id_LP
    ''' </summary>
    ''' <returns>False - если ошибка</returns>
    Public Function m_УдалитьДогСПустымId_LP() As Boolean
        ' Deletes every contract whose Id_LP is Null and returns True, or shows a message and
        ' returns False on error; both Catch branches behave alike.
        Dim sqlText As String = "DELETE FROM Договоры As Dog WHERE Dog.Id_LP Is Null;"
        Try
            Using cn As New OleDbConnection(String.Format(strConnBD, strBD))
                cn.Open()
                Using cmd As New OleDbCommand(sqlText, cn)
                    cmd.ExecuteNonQuery()
                    cmd.Dispose()
                End Using
            End Using
            Return True
        Catch ex As MyException
            MsgBox("Ошибка при очистке договоров с пустым Id_LP: " & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Oшибка")
            Return False
        Catch ex As Exception
            MsgBox("Ошибка при очистке договоров с пустым Id_LP: " & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Oшибка")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Загрузка словарей субъектов РФ и лесничеств из файла Excel
    ''' </summary>
    Public Sub m_ОбновитьСловари()
        'ключ - номер таблицы для GetColumns
        Dim lst As Dictionary(Of String, String) = New Dictionary(Of String, String) From {
            {"2", "Словарь_СубъектовРФ"},
            {"1", "Словарь_Лесничеств"}}

        ' Replaces Словарь_СубъектовРФ and Словарь_Лесничеств in the database with the sheets of
        ' the same names from a chosen .xls file, then rewrites the load journal. All deletes and
        ' inserts share one transaction, so a failure rolls back and both dictionaries keep their
        ' old rows. ds is not touched here; m_ВзятьСловари has to run afterwards for the combos to
        ' see the new data.
        Dim str As String = ""
        Dim cols As String

        Try
            Cursor.Current = Cursors.WaitCursor

            Dim OFD As New System.Windows.Forms.OpenFileDialog With {.Title = "Выбор файла для загрузки словаря ", .InitialDirectory = Application.StartupPath, .Filter = "Microsoft Excel (*.xls)|*.xls", .FilterIndex = 1, .Multiselect = False, .RestoreDirectory = True, .AutoUpgradeEnabled = False}
            'Выбираем файл-источник для загрузки словаря
            If OFD.ShowDialog <> Windows.Forms.DialogResult.OK Then MsgBox("Загрузка отменена.", MsgBoxStyle.Information, "Обновление словарей") : Exit Sub

            Cursor.Current = Cursors.WaitCursor

            Using cn As New OleDbConnection(String.Format(strConnBD, strBD))
                cn.Open()

                'открываем транзакцию для возможности отката в случае ошибки
                Dim ot As OleDbTransaction
                ' The transaction is assigned to cmd because an OleDbCommand refuses to run on a
                ' connection with a pending transaction unless its Transaction property points to
                ' it.
                ot = cn.BeginTransaction(IsolationLevel.ReadCommitted)

                Dim cmd As New OleDbCommand
                cmd.Connection = cn
                cmd.Transaction = ot 'транзакция
                ' Declared and set to Nothing outside the inner Try so its Finally can close it
                ' even when opening the workbook fails.
                Dim oSourceConn As OleDbConnection = Nothing

                Try
                    ' HDR=YES treats the first sheet row as column names, so the header cells must
                    ' match the names GetColumns returns, or the SELECT below fails and everything
                    ' is rolled back.
                    Dim sConn As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & OFD.FileName & ";Extended Properties=""Excel 8.0;HDR=YES;"""
                    oSourceConn = New OleDbConnection(sConn)
                    oSourceConn.Open()
                    Dim strTable As String
                    'Для каждого элемента из словаря будет производить загрузка из файла словаря в таблицу с именем Values
                    For Each item In lst
                        ' A worksheet is addressed as [name$], so each sheet must carry the same
                        ' name as its target table.
                        strTable = "[" & item.Value & "$]"
                        Dim sTable As String = item.Value
                        ' The dictionary key picks the column list: "1" for Словарь_Лесничеств,
                        ' "2" for Словарь_СубъектовРФ.
                        cols = GetColumns(CInt(item.Key))
                        ' Old rows are removed inside the transaction, so they come back if a
                        ' later insert fails.
                        cmd.CommandText = "DELETE * FROM " & sTable
                        cmd.ExecuteNonQuery()
                        'Читаем данные из словаря
                        Dim objCmdSelect As OleDbCommand
                        objCmdSelect = New OleDbCommand("SELECT " & cols & " FROM " & strTable, oSourceConn)
                        ' Читаем данные из DataSource в DataTable
                        Dim dtSheet As New DataTable
                        Dim objAdapter1 As New OleDbDataAdapter
                        objAdapter1.SelectCommand = objCmdSelect

                        objAdapter1.Fill(dtSheet)
                        For Each row As DataRow In dtSheet.Rows
                            str = ""

                            For i As Integer = 0 To dtSheet.Columns.Count - 1
                                ' Builds one ? per sheet column: three columns give ",?,?,?", and
                                ' Substring(1) below drops the leading comma to "?,?,?".
                                str += ",?"
                                ' Empty cells in columns whose name contains "Дата" are stored as
                                ' DBNull; every other value goes in as its string form, leaving
                                ' conversion to the database.
                                cmd.Parameters.AddWithValue("@p" & i, IIf(dtSheet.Columns(i).ColumnName.ToString.Contains("Дата") And row(i).ToString = "", DBNull.Value, row(i).ToString))
                            Next

                            cmd.CommandText = String.Format("INSERT INTO {0} ({1}) VALUES ({2})", sTable, cols, str.Substring(1))
                            cmd.ExecuteNonQuery()
                            ' Parameters are cleared after each row because they are bound by
                            ' position and the next row must start again from the first
                            ' placeholder.
                            cmd.Parameters.Clear()

                        Next

                    Next


                    ' The journal is emptied first, so it holds only the latest load: the file
                    ' name, the time as text in yyyy.MM.dd HH:mm form, and the full path in
                    ' Статус.
                    cmd.CommandText = "DELETE * FROM с_Журнал_Загрузки_Словарей;"
                    cmd.ExecuteNonQuery()

                    'Записываем в журнал загрузки
                    cmd.CommandText = "INSERT INTO с_Журнал_Загрузки_Словарей (Имя_Файла, Дата_Загрузки, Статус) " &
                                    "VALUES(?, '" & Format(Now, "yyyy.MM.dd HH:mm") & "', ?)"
                    cmd.Parameters.AddWithValue("@file", System.IO.Path.GetFileName(OFD.FileName))
                    cmd.Parameters.AddWithValue("@status", OFD.FileName)
                    cmd.ExecuteNonQuery()

                    ' Commit happens only after both dictionaries and the journal have been
                    ' written.
                    ot.Commit()
                    oSourceConn.Close()

                Catch ex As Exception
                    ' Rollback restores both dictionaries and the journal; Exit Sub skips the
                    ' final "Работа завершена" message, while both Finally blocks still run.
                    ot.Rollback()
                    MsgBox(ex.Message)
                    Exit Sub
                Finally
                    ' Closing an already closed connection has no effect, so this covers both the
                    ' success path, which closed it above, and failures.
                    If oSourceConn IsNot Nothing Then oSourceConn.Close()
                    cn.Close()
                    cmd.Dispose()
                End Try
            End Using

            MsgBox("Работа завершена.", MsgBoxStyle.Information, "Обновление словарей")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Загрузка словарей")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Выводит строку полей в определенной таблице
    ''' </summary>
    ''' <param name="nm">номер таблицы</param>
    ''' <returns>строка полей</returns>
    Public Function GetColumns(ByVal nm As Integer) As String
        Try
            ' Maps the key used in m_ОбновитьСловари to the column list for both the sheet SELECT
            ' and the INSERT: 2 gives the subject columns, 1 the forestry columns, any other
            ' number "", which leaves the SELECT without columns.
            Select Case nm
                Case 2
                    Return "КодСубъектаРФ, НаименованиеСубъектаРФ"
                Case 1
                    Return "КодСубъектаРФ, КодЛесничества, НаименованиеЛесничества"
                Case Else
                    Return ""

            End Select
        Catch ex As Exception
            Return ""
        End Try
    End Function
    Public Sub ОчиститьБазу()
        ' Deletes all rows of с_Вход, with no prompt and no change to the shared codes, unlike
        ' m_ОчиститьВход; errors are not caught here and reach the caller.
        Dim lstTable As List(Of String) = New List(Of String) From {"с_Вход"}

        Using cn As New OleDbConnection(String.Format(strConnBD, strBD))
            cn.Open()
            Dim cmd As New OleDbCommand
            cmd.Connection = cn
            For idx As Integer = 0 To lstTable.Count - 1
                cmd.CommandText = "DELETE FROM  " & lstTable.Item(idx)
                cmd.ExecuteNonQuery()
            Next


        End Using
    End Sub


    ''' <summary>
    ''' Выводит Год из файла с_вход таблицы
    ''' </summary>
    ''' <returns>ГОд из файла с_вход</returns>
    Public Function m_Год() As String
        ' Returns the year stored in с_Вход through ExecuteScalar, the first column of the first
        ' distinct row. With an empty table the scalar is Nothing and Nothing is returned; a Null
        ' Год cannot be converted to String, so that case ends in the Catch, shows the error and
        ' returns "".
        Try
            Dim result As String = ""

            Using cn As New OleDbConnection(String.Format(strConnBD, strBD))
                cn.Open()
                Dim cmd As New OleDbCommand
                cmd.Connection = cn
                cmd.CommandText = "SELECT DISTINCT Год AS ГодОТ FROM с_Вход;"

                result = cmd.ExecuteScalar()

                cmd.Dispose()
                cn.Close()
                Return result

            End Using
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибки")
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Обновление списков в ToolStrip СубЛЕСН
    ''' </summary>
    Public Sub m_ОбновлениеСписковСубЛеснTool(ByRef cmb As ToolStripComboBox, ByVal frm As String)

        ' Binds the combo inside a ToolStripComboBox: "Аукционы" uses Словарь_ЛесничествСуб with
        ' its synthetic "(Все)" and "Субъект" rows, any other frm uses Словарь_Лесничеств. The
        ' shared DefaultView is filtered and sorted in place, so the filter stays on that table's
        ' view after the call. The subject comes from codeSub alone.
        Try
            Dim dv As DataView
            If frm = "Аукционы" Then
                dv = ds.Tables("Словарь_ЛесничествСуб").DefaultView
            Else
                dv = ds.Tables("Словарь_Лесничеств").DefaultView
            End If

            Dim cb As ComboBox = cmb.ComboBox
            Dim st As String = "КодСубъектаРФ='" & codeSub & "'"
            If Not codeLes = "" And Not codeLes = "00" Then
                st &= " AND КодЛесничества='" & codeLes & "'"
            End If
            ' With no single forestry the filter also admits subject codes '00' and '99': codeSub
            ' "77" gives "КодСубъектаРФ='77' OR КодСубъектаРФ='00' OR КодСубъектаРФ='99'".
            If codeLes = "00" Or codeLes = "" Then st &= " OR КодСубъектаРФ='00' OR КодСубъектаРФ='99'"

            dv.RowFilter = st
            dv.Sort = "НаименованиеЛесничества"
            cb.DataSource = dv
            cb.DisplayMember = "НаименованиеЛесничества"
            cb.ValueMember = "КодЛесничества"
            ' An empty filtered view makes this throw; the Catch shows the message.
            cb.SelectedIndex = 0
            cb = Nothing

        Catch ex As Exception
            MsgBox("Ошибка при заполнении списков Словарь_СубъектовРФ.mdb - ОбновлениеСписковСубЛесн", MsgBoxStyle.Exclamation, "Oшибка")
        End Try
    End Sub

    ''' <summary>
    ''' Обновление списков в comboBox СубЛЕСН
    ''' </summary>
    ''' <remarks>для начальных форм</remarks>
    Public Sub m_ОбновлениеСписковСубЛесн(ByRef cmb As ComboBox, ByVal frm As String)
        Try
            Dim dv As DataView
            ' Chooses the dictionary by frm: "Аукционы" takes Словарь_ЛесничествСуб, "ОбъектыЛУ"
            ' Словарь_УчастковыхЛесничеств, anything else Словарь_Лесничеств_БезВсе, which has no
            ' synthetic rows. All three are used through their shared DefaultView, so the table
            ' has to be in ds and the filter remains on it afterwards.
            If frm = "Аукционы" Then
                dv = ds.Tables("Словарь_ЛесничествСуб").DefaultView
            ElseIf frm = "ОбъектыЛУ" Then
                dv = ds.Tables("Словарь_УчастковыхЛесничеств").DefaultView
            Else
                dv = ds.Tables("Словарь_Лесничеств_БезВсе").DefaultView
            End If
            ' Both branches build the same filter as m_ОбновлениеСписковСубЛеснTool; they differ
            ' only in the columns bound, НаименованиеУчЛесничества and КодУчЛесничества for
            ' ОбъектыЛУ.
            If frm = "ОбъектыЛУ" Then
                Dim cb As ComboBox = cmb
                Dim st As String = "КодСубъектаРФ='" & codeSub & "'"
                If Not codeLes = "" And Not codeLes = "00" Then
                    st &= " AND КодЛесничества='" & codeLes & "'"
                End If
                If codeLes = "00" Or codeLes = "" Then st &= " OR КодСубъектаРФ='00' OR КодСубъектаРФ='99'"

                dv.RowFilter = st
                dv.Sort = "НаименованиеУчЛесничества"
                cb.DataSource = dv
                cb.DisplayMember = "НаименованиеУчЛесничества"
                cb.ValueMember = "КодУчЛесничества"
                cb.SelectedIndex = 0
                cb = Nothing
            Else
                Dim cb As ComboBox = cmb
                Dim st As String = "КодСубъектаРФ='" & codeSub & "'"
                If Not codeLes = "" And Not codeLes = "00" Then
                    st &= " AND КодЛесничества='" & codeLes & "'"
                End If
                If codeLes = "00" Or codeLes = "" Then st &= " OR КодСубъектаРФ='00' OR КодСубъектаРФ='99'"

                dv.RowFilter = st
                dv.Sort = "НаименованиеЛесничества"
                cb.DataSource = dv
                cb.DisplayMember = "НаименованиеЛесничества"
                cb.ValueMember = "КодЛесничества"
                cb.SelectedIndex = 0
                cb = Nothing
            End If
        Catch ex As Exception
            MsgBox("Ошибка при заполнении списков Словарь_СубъектовРФ.mdb - ОбновлениеСписковСубЛесн", MsgBoxStyle.Exclamation, "Oшибка")
        End Try
    End Sub
    ''' <summary>
    ''' Ф-ия Почистить обновить
    ''' </summary>
    Public Function m_ПочиститьОбновить(Optional ByVal param1 As String = "ЧистПустАукц")
        Return ""
    End Function

    ''' <summary>
    ''' Imports the three Данные_18ГЛР tables from each .mdb/.dat file in Загрузка into the
    ''' program's database, one file at a time. Each file is checked by ПроверкаНа13ОИП, which also
    ''' returns its forestry code; rows of the matching subject and forestry are deleted and then
    ''' refilled from the file. Results go to the protocol file and as "(успешно)"/"(ошибка)"
    ''' prefixes on lstbox_Files, whose items are addressed by the file's position in the
    ''' enumeration, so the list box has to show the same files in the same order. One summary
    ''' message is shown in Finally.
    ''' </summary>
    Public Sub Импорт(ByRef frmImp As frmИмпорт, ByVal codeSub As String, ByVal codeLesn As String, ByRef lstbox_Files As ListBox)
        Dim res As String = "" 'Переменная результата выполнения дейсращий с БД

        Dim countTbl As Integer = 0
        Dim countTbl_ As Integer = 0 ' Сколько таблиц в БД для попадания дать инф-ю на форму
        Dim cntLoadtbl As Integer = 0 ' №3 Сколько таблиц было загружено из этого файла, то есть выполнено команд Sql на добавление

        Dim sql As String = ""

        Dim lstTbl As List(Of String) = New List(Of String) From {"Данные_18ГЛР_1_ПлощадьЛесн", "Данные_18ГЛР_2_ОбъектыЛУ", "Данные_18ГЛР_3_ПлощадьЛУ"}
        Dim version_Imp As String = ""

        Dim cdLesn_param As String = ""
        ' Snapshot of the program's forestry code; "00" means the whole subject is selected, and
        ' the file's own forestry is then accepted.
        Dim cdLesIn As String = codeLes
        Dim errbyCD As Boolean = False
        Dim notCatch_ As Boolean = False
        Dim idxFile As Integer
        Try
            ' Passing False rewrites the protocol with one empty line, so it describes only this
            ' run.
            WriterTXT(fileProtocol, "", False) 'Очищаем файл
            ' Файлы обмена .mdb и .dat (расширение в любом регистре), как в списке формы
            Dim files As List(Of String) = System.IO.Directory.EnumerateFiles(Application.StartupPath & "\Загрузка").Where(Function([file] As String) [file].ToLower().EndsWith(".mdb") Or [file].ToLower().EndsWith(".dat")).ToList()

            If files.Count = 0 Then
                res = "В папке Загрузка нет данных для импорта."
                Exit Sub
            Else
                ' ProgressBar1 counts files and ProgressBar2 the steps inside one file: one for
                ' opening the connection plus one per table, 4 for the three tables.
                frmImp.ProgressBar1.Maximum = files.Count 'количество файлов
                frmImp.ProgressBar2.Maximum = lstTbl.Count + 1

            End If

            idxFile = -1
            For Each file_ As String In files
                ' idxFile follows the enumeration order and is the index used on lstbox_Files
                ' below.
                idxFile += 1
                countTbl_ = 0
                cntLoadtbl = 0
                errbyCD = False

                frmImp.ProgressBar2.Value = 0

                ' Paths are compared as exact strings; a match stops the whole import, not just
                ' this file.
                If strBD = file_ Then
                    res = "Вы пытаетесь загрузить базу из самой в себя"
                    Exit Sub
                End If
                ' Пустой результат - файл прошёл проверку; errbyCD = True - файл другого субъекта.
                res = ПроверкаНа13ОИП(file_, codeSub, cdLesn_param, version_Imp, errbyCD)

                If Not res.Length > 0 Then   'ошибок нет, то начинаем добавлять
                    WriterTXT(fileProtocol, "".PadLeft(90, "-"), True) 'Добавляем в файл инф-ю
                    WriterTXT(fileProtocol, $"{"ДАТА:"}{"".PadLeft(11, " ")}{Now.ToString("yyyy.MM.dd HH:mm")}", True)
                    WriterTXT(fileProtocol, $"{"ДЕЙСТВИЕ:"}{"".PadLeft(7, " ")}{"Импорт информации из 18 ГЛР"}", True)
                    WriterTXT(fileProtocol, $"{"ФАЙЛ:"}{"".PadLeft(11, " ")}{file_}", True)


                    countTbl_ = lstTbl.Count + 1
                    'выполняется сам импорт  
                    Using cn As New OleDbConnection(String.Format(strConnBD, strBD))
                        Try
                            cn.Open()

                            ' DoEvents lets the form repaint between steps; with one 300 ms pause
                            ' here, three in the table loop and one after it, a successfully
                            ' imported file spends 1.5 s in pauses.
                            Application.DoEvents()
                            Threading.Thread.Sleep(300)
                            frmImp.ProgressBar2.Value += 1 'Пробег по таблицам в БД 3.0 АРМ
                            ' A file whose forestry differs from the chosen one is rejected when
                            ' neither side is "00": program "05" with file "07" is an error, while
                            ' program "00" or a file holding "00" passes.
                            If cdLesn_param <> "00" And cdLesIn <> "00" And cdLesIn <> cdLesn_param Then
                                lstbox_Files.Items(idxFile) = "(ошибка) " + lstbox_Files.Items(idxFile)
                                WriterTXT(fileProtocol, "".PadLeft(90, "-"), True) 'Добавляем в файл инф-ю
                                WriterTXT(fileProtocol, $"{"ДАТА:"}{"".PadLeft(11, " ")}{Now.ToString("yyyy.MM.dd HH:mm")}", True)
                                WriterTXT(fileProtocol, $"{"ДЕЙСТВИЕ:"}{"".PadLeft(7, " ")}{"Импорт информации из 18 ГЛР"}", True)
                                WriterTXT(fileProtocol, $"{"ФАЙЛ:"}{"".PadLeft(11, " ")}{file_}", True)
                                WriterTXT(fileProtocol, $"{"ОШИБКА:"}{"".PadLeft(11, " ")}{"В загружаемом файле не то лесничество, что выбрано в программе!"}", True)
                                res = ""
                                notCatch_ = True
                                ' Continue For leaves the Using, which disposes the connection;
                                ' this file does not advance ProgressBar1, and notCatch_ switches
                                ' the final message to the error summary.
                                Continue For
                            Else

                                Dim cdLes_tbl As String
                                ' Forestry used to filter the copy: program "00" with file "07"
                                ' imports forestry "07", program "05" keeps "05"; it is "00" only
                                ' when program and file both hold "00".
                                If cdLesIn = "00" Then cdLes_tbl = cdLesn_param Else cdLes_tbl = cdLesIn

                                Dim cmd As New OleDbCommand
                                cmd.Connection = cn
                                For i As Integer = 0 To lstTbl.Count - 1
                                    sql = "" : countTbl = 0
                                    cmd.Parameters.Clear()
                                    ' With both sides at "00" the table is emptied completely
                                    ' before the copy.
                                    If cdLes_tbl = "00" Then
                                        sql = "DELETE FROM  " & lstTbl.Item(i)
                                    Else
                                        ' Otherwise rows of codeSub are deleted, narrowed to the
                                        ' file's forestry unless the file holds "00"; with program
                                        ' "05" and file "00" the whole subject is deleted while
                                        ' the insert below copies only forestry "05". Parameters
                                        ' are appended in placeholder order.
                                        sql = "DELETE FROM  " & lstTbl.Item(i) & " WHERE КодСубъектаРФ =?" & IIf(cdLesn_param = "00", "", " AND КодЛесничества =?")
                                        cmd.Parameters.AddWithValue("@sub", codeSub)
                                        If cdLesn_param <> "00" Then cmd.Parameters.AddWithValue("@les", cdLesn_param)
                                    End If
                                    cmd.CommandText = sql
                                    countTbl = cmd.ExecuteNonQuery() 'Удаляем
                                    Console.WriteLine($"        del: {countTbl}")


                                    countTbl = 0
                                    cmd.Parameters.Clear()
                                    ' Copies rows from the file's table through the [MS
                                    ' Access;DATABASE=...] external-database syntax. The RIGHT
                                    ' JOIN with the Is Null tests keeps source rows whose
                                    ' КодСубъектаРФ and КодЛесничества pair has no row in the
                                    ' target, and with cdLes_tbl other than "00" limits them to
                                    ' that forestry. INSERT INTO without a column list takes Dog.*
                                    ' by position, so both databases need the same column order.
                                    sql = "INSERT INTO " & lstTbl.Item(i) & " SELECT * FROM " &
                                        "(SELECT Dog.* FROM " & lstTbl.Item(i) &
                                        " RIGHT JOIN (SELECT * FROM [MS Access;DATABASE=" & file_ & ";PWD=YOUR_DB_PASSWORD].[" & lstTbl.Item(i) & "])  AS Dog ON (" & lstTbl.Item(i) & ".КодСубъектаРФ = Dog.КодСубъектаРФ) " &
                                        "AND (" & lstTbl.Item(i) & ".КодЛесничества = Dog.КодЛесничества)  " &
                                        " WHERE (((" & lstTbl.Item(i) & ".КодСубъектаРФ) Is Null) AND ((" & lstTbl.Item(i) & ".КодЛесничества) Is Null)) " &
                                            IIf(cdLes_tbl = "00", "", " AND Dog.КодЛесничества=?") & ")"
                                    ' The single parameter is added only when the
                                    ' Dog.КодЛесничества=? clause was appended.
                                    If cdLes_tbl <> "00" Then cmd.Parameters.AddWithValue("@les", cdLes_tbl)

                                    cmd.CommandText = sql

                                    countTbl = cmd.ExecuteNonQuery() 'Добавляем

                                    Console.WriteLine($"        ins: {countTbl}")
                                    ' ExecuteNonQuery returned the number of inserted rows, which
                                    ' is logged per table.
                                    WriterTXT(fileProtocol, $"{"Импортировано:"}{"".PadLeft(11, " ")}{countTbl & " строк в таблицу " & lstTbl.Item(i)}", True)
                                    cntLoadtbl += 1

                                    Application.DoEvents()
                                    Threading.Thread.Sleep(300)
                                    frmImp.ProgressBar2.Value += 1 'Пробег по таблицам в БД 3.0 АРМ
                                Next
                            End If


                        Catch ex As Exception
                            ' Any database error is shown, logged and marked on the list box, and
                            ' the loop goes on with the next file; res is reset so the final
                            ' message reports errors through notCatch_ instead.
                            MsgBox(ex.Message)
                            res = ex.Message
                            If res.Length > 0 Then
                                WriterTXT(fileProtocol, $"{"Ошибка:"}{"".PadLeft(11, " ")}{res}", True)
                            End If
                            lstbox_Files.Items(idxFile) = "(ошибка) " + lstbox_Files.Items(idxFile)
                            res = ""
                            notCatch_ = True
                            Continue For
                        End Try
                    End Using

                    Application.DoEvents()
                    Threading.Thread.Sleep(300)
                    frmImp.ProgressBar1.Value += 1 'Пробег по  БД 2.0 АРМ
                    ' Reached only when all three tables were processed for this file.
                    lstbox_Files.Items(idxFile) = "(успешно) " + lstbox_Files.Items(idxFile)
                Else 'Обработка ошибок
                    ' Files of another subject are recognised by the wording returned from
                    ' ПроверкаНа13ОИП and are neither marked nor logged; errbyCD is True for them,
                    ' so they do not trigger the error summary either.
                    If Not res.Contains("другому субъекту") Then
                        lstbox_Files.Items(idxFile) = "(ошибка) " + lstbox_Files.Items(idxFile)
                        WriterTXT(fileProtocol, "".PadLeft(90, "-"), True)
                        WriterTXT(fileProtocol, $"{"ДАТА:"}{"".PadLeft(11, " ")}{Now.ToString("yyyy.MM.dd HH:mm")}", True)
                        WriterTXT(fileProtocol, $"{"ДЕЙСТВИЕ:"}{"".PadLeft(7, " ")}{"Импорт информации из 18 ГЛР"}", True)
                        WriterTXT(fileProtocol, $"{"ФАЙЛ:"}{"".PadLeft(11, " ")}{file_}", True)
                        WriterTXT(fileProtocol, $"{"ОШИБКА:"}{"".PadLeft(11, " ")}{res}", True)
                    End If
                    res = ""
                    If Not errbyCD Then notCatch_ = True
                End If
            Next 'file_

        Catch ex As Exception
            MsgBox("Ошибка Импорт: " & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Oшибка")
        Finally
            ' Выполняется и после досрочного выхода: тогда показывается его текст, а не итог
            If res.Length > 0 Then
                MsgBox(res, MsgBoxStyle.Information, "Импорт")
            ElseIf notCatch_ Then
                MsgBox("При импорте были ошибки, подробнее в ПротоколЗагрузки.", MsgBoxStyle.Information, "Импорт")
                If Not IO.File.Exists(fileProtocol) Then MsgBox("Файл ПротоколЗагрузки.txt почему-то не существует!", MsgBoxStyle.Exclamation, "Ошибки")
            Else
                MsgBox("Импорт завершен. Сформирован протокол загрузки.", MsgBoxStyle.Information, "Импорт")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Проверка файла БД на соответствие БД 18 ГЛР
    ''' </summary>
    ''' <param name="pathBD">полный путь до имени БД</param>
    ''' <param name="codeSub">код субъекта для сравнения</param>
    ''' <returns>пустая строка - если БД прошла проверку, текст ошибки - если нет</returns>
    Public Function ПроверкаНа13ОИП(ByVal pathBD As String, ByVal codeSub As String, ByRef cdLes As String, ByRef version_Imp As String, ByRef paramNotSub As Boolean) As String
        Try
            ' The file must contain all eight tables: the counter starts at 8 and drops once per
            ' matching schema row, so a file lacking Год ends at 1 and is rejected. The schema
            ' query restricts the table type to "TABLE", so views and system tables are not
            ' counted.
            Dim tables() As String = {"с_Вход", "с_Версия", "Данные_18ГЛР_1_ПлощадьЛесн", "Данные_18ГЛР_2_ОбъектыЛУ", "Данные_18ГЛР_3_ПлощадьЛУ", "Год", "Словарь_Лесничеств", "Словарь_СубъектовРФ"}
            Dim tablesCount As Integer = tables.Count
            Using cn As New OleDbConnection(String.Format(strConnBD, pathBD))
                cn.Open()

                'Дата-таблица и строчка, в которой и название таблицы находится
                Dim dt As System.Data.DataTable = cn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
                'Проверка наличия таблиц
                For i As Integer = 0 To dt.Rows.Count - 1
                    For j As Integer = 0 To tables.Count - 1
                        If dt.Rows(i)("TABLE_NAME").ToString() = tables(j) Then tablesCount -= 1
                    Next
                Next
                If tablesCount <> 0 Then Return "База не явлется БД 18-ГЛР или база повреждена: " & pathBD


                ' Cross join of с_Версия and с_Вход, checked row by row. КодБазы must equal
                ' appCodeBD, and the subject must equal codeSub, otherwise paramNotSub is set and
                ' a text containing "другому субъекту" is returned, which Импорт matches by
                ' substring, so that wording must stay. cdLes and version_Imp end with the last
                ' row's values; with no rows they keep the caller's values.
                Dim cmd As New OleDbCommand("SELECT с_Версия.Версия, с_Версия.КодБазы, с_Вход.КодСубъектаРФ, с_Вход.КодЛесничества, с_Вход.Год FROM с_Версия, с_Вход;", cn)

                Dim dr As OleDbDataReader = cmd.ExecuteReader()

                'Проверка: в файл тот ли код?         
                Do While dr.Read()
                    If appCodeBD <> dr(1).ToString Then Return "Загружаемый файл не является файлом АРМ 18 ГЛР: " & pathBD
                    version_Imp = dr(0).ToString
                    'проверка совпадают ли коды субъектов (в файле-источнике и в нашей базе)
                    If codeSub <> dr(2).ToString Then
                        paramNotSub = True : Return "Загружаемый файл пренадлежит другому субъекту: " & pathBD
                    End If
                    cdLes = dr(3).ToString
                Loop
                dr.Close()

                Dim countTbl As Integer = 0

                ' COUNT(КодСубъектаРФ) counts non-Null subject codes, so a file whose
                ' Данные_18ГЛР_2_ОбъектыЛУ has no such rows is rejected as empty.
                Dim lstTbLOIP As List(Of String) = New List(Of String) From {"Данные_18ГЛР_2_ОбъектыЛУ"}
                For Each itm As String In lstTbLOIP
                    cmd.CommandText = $"SELECT Count(КодСубъектаРФ) AS [Cnt] FROM {itm};"
                    dr = cmd.ExecuteReader()
                    Do While dr.Read()
                        countTbl += dr(0)
                    Loop
                    dr.Close()
                Next
                If countTbl = 0 Then Return "Загружаемый файл не содержит информации по выбранной организации." & pathBD
                Return ""
            End Using

        Catch ex As Exception
            ' Any exception, including a file that cannot be opened, returns a generic text
            ' without the exception message; it lacks "другому субъекту", so Импорт treats it as
            ' an ordinary error.
            Return "Ошибка при проверке БД" & pathBD
        End Try
    End Function

    ''' <summary>
    ''' Copies the database file strBD into АрхивыДляПересылки under a generated .dat name,
    ''' compresses that copy with Compress into the same name plus ".zip" and deletes the
    ''' uncompressed copy. The name is "БД_18_ГЛР_" &amp; MO &amp; "_" &amp; Version &amp; "_" &amp;
    ''' nameSub, then "_" &amp; nameLes unless nameLes is "(Все)", then "_" and the year text of
    ''' cmbox_ГодR on the main form.
    ''' </summary>
    Public Sub СоздатьПересФайл(ByVal nameSub As String, ByVal nameLes As String, ByVal Period As String)
        Dim nameDat As String
        Dim destinationFolder As String
        Try

            Cursor.Current = Cursors.WaitCursor
            nameDat = "БД_18_ГЛР_" & MO & "_" & Version & "_" & nameSub & IIf(nameLes <> "(Все)", "_" & nameLes, "") & "_" & frmГлавная.cmbox_ГодR.Text.ToString()

            destinationFolder = Application.StartupPath & "\АрхивыДляПересылки\"
            ' Double quotes are removed because Windows does not allow them in file names.
            nameDat = nameDat.Replace("""", "")
            ' An old .dat copy is deleted so File.Copy, which does not overwrite by default, can
            ' succeed; a folder of that name cannot be replaced and stops the process with a
            ' message.
            If IO.File.Exists(destinationFolder & nameDat & ".dat") Then IO.File.Delete(destinationFolder & nameDat & ".dat")
            If IO.Directory.Exists(destinationFolder & nameDat & ".dat") Then MsgBox("В папке АрхивыДляПересылки есть ПАПКА с именем " & destinationFolder & nameDat & ".dat" & vbCrLf & "Удалите ее и снова попробуйте создать архив для пересылки", MsgBoxStyle.Exclamation, "Ошибка") : Exit Sub

            IO.File.Copy(strBD, destinationFolder & nameDat & ".dat") 'копируем .mdb
            Compress(destinationFolder & nameDat & ".dat") 'Сжимаем в .zip
            IO.File.Delete(destinationFolder & nameDat & ".dat") 'Удаляем .mdb

            MsgBox("Создан транспортный файл " & vbCrLf & nameDat & ".dat.zip" & vbCrLf & " и помещен в папку АрхивыДляПересылки", MsgBoxStyle.Information, "Выполнено")

        Catch ex As Exception
            MsgBox("Ошибка при создании транспортного файла!" + vbCrLf + ex.Message, MsgBoxStyle.Exclamation, "Ошибка")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Компрессия файла
    ''' </summary>
    Private Sub Compress(ByVal nameFile As String)
        ' Writes a GZip stream of the file to the same path plus ".zip", so the output is a gzip
        ' stream rather than a zip archive with entries. Hidden files and files whose extension is
        ' already ".zip" are left alone, File.Create overwrites an existing output file, and the
        ' sizes are printed to the console.
        Dim fileToCompress As System.IO.FileInfo
        fileToCompress = New System.IO.FileInfo(nameFile)

        Using originalFileStream As System.IO.FileStream = fileToCompress.OpenRead()
            If (System.IO.File.GetAttributes(fileToCompress.FullName) And
                System.IO.FileAttributes.Hidden) <> System.IO.FileAttributes.Hidden And fileToCompress.Extension <> ".zip" Then
                Using compressedFileStream As System.IO.FileStream = System.IO.File.Create(fileToCompress.FullName & ".zip")
                    Using compressionStream As System.IO.Compression.GZipStream = New System.IO.Compression.GZipStream(compressedFileStream, System.IO.Compression.CompressionMode.Compress)
                        originalFileStream.CopyTo(compressionStream)

                        Console.WriteLine("Compressed {0} from {1} to {2} bytes.",
                            fileToCompress.Name, fileToCompress.Length.ToString(),
                            compressedFileStream.Length.ToString())
                    End Using
                End Using
            End If
        End Using


    End Sub


    ''' <summary>
    ''' Rebuilds с_Контроль with area consistency errors and writes them to the text report
    ''' file_ОшибокКонтроля, which is then opened with the shell. Returns "" when done or when there
    ''' is nothing to check, the exception text on failure, or a note when the report file is
    ''' missing; msgShow False suppresses the informational message boxes.
    ''' </summary>
    Public Function m_ЗаполнитьКонтроль(Optional ByVal msgShow As Boolean = True) As String
        ' Column list prefixed to each SELECT in listSel, turning it into INSERT INTO ... SELECT;
        ' the SELECTs must yield these five columns in this order.
        Dim SqlText As String = "INSERT INTO с_Контроль (Год, КодСубъектаРФ, КодЛесничества, КодОшибки, Комментарий) "

        ' Each rule groups Данные_18ГЛР_3_ПлощадьЛУ by subject and forestry with Площадь as the
        ' sum of the three rank columns: 001 where ПлощадьЛУ of table 1 differs from that sum, 002
        ' where table 3 has a sum but table 1 has no area, 003 where table 1 has an area but table
        ' 3 gives no sum. The inner join with с_Вход on the subject code supplies Год and keeps
        ' only rows of the stored subject.
        Dim listSel As List(Of String) = New List(Of String) From {
            "DELETE * FROM с_Контроль",
            "SELECT с_Вход.Год, Данные_18ГЛР_1_ПлощадьЛесн.КодСубъектаРФ, Данные_18ГЛР_1_ПлощадьЛесн.КодЛесничества, '001' AS КодОшибки, 'Площадь устроенных лесов (' & [Данные_18ГЛР_1_ПлощадьЛесн].[ПлощадьЛУ] & ') не совпадает с площадью объектов ЛУ (' & [SqrLes].[Площадь] & ')' AS Комментарий FROM с_Вход INNER JOIN (Данные_18ГЛР_1_ПлощадьЛесн INNER JOIN (SELECT Данные_18ГЛР_3_ПлощадьЛУ.КодСубъектаРФ, Данные_18ГЛР_3_ПлощадьЛУ.КодЛесничества, Sum([1_Разряд]+[2_Разряд]+[3_Разряд]) AS Площадь FROM Данные_18ГЛР_3_ПлощадьЛУ GROUP BY Данные_18ГЛР_3_ПлощадьЛУ.КодСубъектаРФ, Данные_18ГЛР_3_ПлощадьЛУ.КодЛесничества)  AS SqrLes ON (Данные_18ГЛР_1_ПлощадьЛесн.КодСубъектаРФ = SqrLes.КодСубъектаРФ) AND (Данные_18ГЛР_1_ПлощадьЛесн.КодЛесничества = SqrLes.КодЛесничества)) ON с_Вход.КодСубъектаРФ = Данные_18ГЛР_1_ПлощадьЛесн.КодСубъектаРФ WHERE ((([ПлощадьЛУ]-[Площадь])<>0));",
            "SELECT с_Вход.Год, SqrLes.КодСубъектаРФ, SqrLes.КодЛесничества, '002' AS КодОшибки, 'Не заполнена площадь лесничества' AS Комментарий FROM с_Вход INNER JOIN (Данные_18ГЛР_1_ПлощадьЛесн RIGHT JOIN (SELECT Данные_18ГЛР_3_ПлощадьЛУ.КодСубъектаРФ, Данные_18ГЛР_3_ПлощадьЛУ.КодЛесничества, Sum([1_Разряд]+[2_Разряд]+[3_Разряд]) AS Площадь FROM Данные_18ГЛР_3_ПлощадьЛУ GROUP BY Данные_18ГЛР_3_ПлощадьЛУ.КодСубъектаРФ, Данные_18ГЛР_3_ПлощадьЛУ.КодЛесничества)  AS SqrLes ON (Данные_18ГЛР_1_ПлощадьЛесн.КодСубъектаРФ = SqrLes.КодСубъектаРФ) AND (Данные_18ГЛР_1_ПлощадьЛесн.КодЛесничества = SqrLes.КодЛесничества)) ON с_Вход.КодСубъектаРФ = SqrLes.КодСубъектаРФ WHERE ((Not (SqrLes.Площадь) Is Null) AND ((Данные_18ГЛР_1_ПлощадьЛесн.ПлощадьЛУ) Is Null));",
            "SELECT с_Вход.Год, Данные_18ГЛР_1_ПлощадьЛесн.КодСубъектаРФ, Данные_18ГЛР_1_ПлощадьЛесн.КодЛесничества, '003' AS КодОшибки, 'Не заполнена площадь объектов ЛУ' AS Комментарий FROM с_Вход INNER JOIN (Данные_18ГЛР_1_ПлощадьЛесн LEFT JOIN (SELECT Данные_18ГЛР_3_ПлощадьЛУ.КодСубъектаРФ, Данные_18ГЛР_3_ПлощадьЛУ.КодЛесничества, Sum([1_Разряд]+[2_Разряд]+[3_Разряд]) AS Площадь FROM Данные_18ГЛР_3_ПлощадьЛУ GROUP BY Данные_18ГЛР_3_ПлощадьЛУ.КодСубъектаРФ, Данные_18ГЛР_3_ПлощадьЛУ.КодЛесничества)  AS SqrLes ON (Данные_18ГЛР_1_ПлощадьЛесн.КодСубъектаРФ = SqrLes.КодСубъектаРФ) AND (Данные_18ГЛР_1_ПлощадьЛесн.КодЛесничества = SqrLes.КодЛесничества)) ON с_Вход.КодСубъектаРФ = Данные_18ГЛР_1_ПлощадьЛесн.КодСубъектаРФ WHERE (((SqrLes.Площадь) Is Null) AND (Not (Данные_18ГЛР_1_ПлощадьЛесн.ПлощадьЛУ) Is Null));"}

        Dim dt_Контроль As System.Data.DataTable

        Dim cntRows As Integer = 0
        Dim lesName As String = ""
        Using cn As New OleDbConnection(String.Format(strConnBD, strBD))
            cn.Open()
            Try
                Dim cmdSel As New OleDbCommand
                cmdSel.Connection = cn
                ' Counts distinct subject/forestry pairs present in table 1 or table 2 (UNION
                ' removes duplicates); zero means there is nothing to check and the routine
                ' returns "" before с_Контроль is touched.
                cmdSel.CommandText = "SELECT COUNT(*) FROM (SELECT Данные_18ГЛР_1_ПлощадьЛесн.КодСубъектаРФ, Данные_18ГЛР_1_ПлощадьЛесн.КодЛесничества FROM Данные_18ГЛР_1_ПлощадьЛесн UNION SELECT Данные_18ГЛР_2_ОбъектыЛУ.КодСубъектаРФ, Данные_18ГЛР_2_ОбъектыЛУ.КодЛесничества FROM Данные_18ГЛР_2_ОбъектыЛУ) as D1;"
                If cmdSel.ExecuteScalar = 0 Then
                    If msgShow Then
                        MsgBox("В базе нет площади лесничеств для контроля", MsgBoxStyle.Information, "Контроль")
                    End If
                    Return ""
                End If

                For Each sqlt As String In listSel
                    ' Statements containing "DELETE" run as they are and all others get the INSERT
                    ' prefix, so the first item clears the old results; a SELECT added to the list
                    ' must not contain that word.
                    cmdSel.CommandText = IIf(sqlt.Contains("DELETE"), "", SqlText) + sqlt
                    cmdSel.ExecuteNonQuery()
                Next
                ' m_ВзятьКонтроль is a query stored in the database; the report below reads its
                ' НаименованиеЛесничества, КодОшибки, ТекстОшибки and Комментарий columns.
                Using dAd As New OleDbDataAdapter("SELECT * FROM m_ВзятьКонтроль", cn)
                    dt_Контроль = New DataTable("с_Контроль")
                    dAd.Fill(dt_Контроль)
                    cntRows = dt_Контроль.Rows.Count
                End Using

                If cntRows > 0 Then
                    Cursor.Current = Cursors.WaitCursor
                    ' The file is created if needed and then rewritten with a single-space line,
                    ' so the report holds only this run.
                    If Not IO.File.Exists(file_ОшибокКонтроля) Then IO.File.Create(file_ОшибокКонтроля).Close()
                    WriterTXT(file_ОшибокКонтроля, " ", False)
                    If dt_Контроль.Rows.Count > 0 Then

                        ' Наименование субъекта для заголовка отчёта
                        nameSub = L_program.Кавычки(frmГлавная.cmbox_Субъект.Text)
                        ' Now.ToShortTimeString puts only the time after "Дата проверки:",
                        ' followed by the total row count of the control query.
                        WriterTXT(file_ОшибокКонтроля, nameSub + "".PadLeft(3, " ") & "Дата проверки: " & Now.ToShortTimeString & "".PadLeft(12, " ") & "Всего ошибок: " & dt_Контроль.Rows.Count.ToString(), True)
                        WriterTXT(file_ОшибокКонтроля, "", True)
                        Dim textErr As String = ""

                        For Each itm As DataRow In dt_Контроль.Rows
                            ' A forestry heading is written when the name changes from the
                            ' previous row, so rows sorted by forestry give one heading each;
                            ' names containing "субъект" get only the blank line.
                            If lesName <> itm("НаименованиеЛесничества").ToString Then
                                lesName = itm("НаименованиеЛесничества").ToString
                                WriterTXT(file_ОшибокКонтроля, "", True)
                                If Not lesName.Contains("субъект") Then
                                    WriterTXT(file_ОшибокКонтроля, "".PadLeft(8, " ") & lesName & " лесничество", True)
                                End If
                            End If
                            WriterTXT(file_ОшибокКонтроля, "".PadLeft(12, " ") & itm("КодОшибки") & ": " & itm("ТекстОшибки"), True)
                            textErr = itm("Комментарий").ToString()
                            WriterTXT(file_ОшибокКонтроля, "".PadLeft(12, " ") & "Комментарий: " & textErr, True)
                            WriterTXT(file_ОшибокКонтроля, "", True)
                        Next
                    End If

                    If IO.File.Exists(file_ОшибокКонтроля) Then
                        ' Process.Start opens the report with the program the shell associates
                        ' with its extension.
                        Process.Start(file_ОшибокКонтроля)
                    Else
                        Return "Файл Ошибки.txt почему-то не существует!"
                    End If

                Else
                    If msgShow Then MsgBox("Нет ошибок.", MsgBoxStyle.Information, "Контроль")
                End If

                Return ""
            Catch ex As Exception
                Return ex.Message
            Finally
                cn.Close()
            End Try
        End Using
    End Function

    ''' <summary>
    ''' Same workflow as m_ЗаполнитьКонтроль for auction data: checks that Аукционы has rows,
    ''' rebuilds с_Контроль with auction errors and writes a report grouped by auction and forestry.
    ''' The header uses the current value of nameSub instead of reading the subject combo.
    ''' </summary>
    Public Function m_ЗаполнитьКонтроль_аук(Optional ByVal msgShow As Boolean = True) As String
        ' The extra columns Аукцион_Дата and Аукцион_Номер let the report group errors by auction.
        Dim SqlText As String = "INSERT INTO с_Контроль (Год, КодСубъектаРФ, КодЛесничества, Аукцион_Дата, Аукцион_Номер, КодОшибки, Комментарий) "

        ' 001 flags a unit start price outside scaled bounds where ДоступЦена is True: '41000000'
        ' scales КоэффРекреации Минимум/Максимум of the subject, other codes scale
        ' ЦенаМин/ЦенаМакс, both by the КоэфНеЗаготовка pair and skipping Null bounds, while
        ' '01000000' scales ЦенаМин/ЦенаМакс by the КоэфЗаготовка pair. 002 flags a highest lot
        ' number above the auction's lot count, 003 a lot area unequal to its usage rows' area,
        ' 004 a volume per hectare outside 0.001..20 for line code '001', 005 several applicants
        ' but final price equal to start price.
        Dim listSel As List(Of String) = New List(Of String) From {"DELETE * FROM с_Контроль",
                                                                    "SELECT ВидыИспользования.Год, ВидыИспользования.КодСубъектаРФ, ВидыИспользования.КодЛесничестваАук, ВидыИспользования.Аукцион_Дата, ВидыИспользования.Аукцион_Номер, '001' AS КодОшибки, 'В лоте '+Str(ВидыИспользования.Лот_Номер)+' (код строки '+Сп_ВидИспользования.КодСтроки+') цена: '+Str(ВидыИспользования.Цена_нач_ставка_ед)+' должна лежать в границаx ('+Str(Format(КоэффРекреации.Минимум*Коэффициенты.КоэфНеЗаготовкаMin,'#,##0.00'))+', '+Str(ROUND(КоэффРекреации.Максимум*Коэффициенты.КоэфНеЗаготовкаMax,2))+')' AS Комментарий FROM Сп_ВидИспользования INNER JOIN (КоэффРекреации INNER JOIN ВидыИспользования ON КоэффРекреации.КодСубъекта = ВидыИспользования.КодСубъектаРФ) ON Сп_ВидИспользования.КодВидИсп = ВидыИспользования.КодВидИсп, с_Вход INNER JOIN Коэффициенты ON с_Вход.Год = Коэффициенты.Год WHERE ((([ВидыИспользования].[Цена_нач_ставка_ед]<Format([КоэффРекреации].[Минимум]*Коэффициенты.КоэфНеЗаготовкаMin,'#,##0.00') Or [ВидыИспользования].[Цена_нач_ставка_ед]>ROUND([КоэффРекреации].[Максимум]*Коэффициенты.КоэфНеЗаготовкаMax,2))=True) AND ((Сп_ВидИспользования.ДоступЦена)=True) AND ((Сп_ВидИспользования.КодВидИсп)='41000000'));",
                                                                    "SELECT ВидыИспользования.Год, ВидыИспользования.КодСубъектаРФ, ВидыИспользования.КодЛесничестваАук, ВидыИспользования.Аукцион_Дата, ВидыИспользования.Аукцион_Номер, '001' AS КодОшибки, 'В лоте '+Str(ВидыИспользования.Лот_Номер)+' (код строки '+Сп_ВидИспользования.КодСтроки+') цена: '+Str(ВидыИспользования.Цена_нач_ставка_ед)+' должна лежать в границаx ('+Str(Format(Сп_ВидИспользования.ЦенаМин*Коэффициенты.КоэфНеЗаготовкаMin,'#,##0.00'))+', '+Str(ROUND(Сп_ВидИспользования.ЦенаМакс*Коэффициенты.КоэфНеЗаготовкаMax,2))+')' AS Комментарий FROM Сп_ВидИспользования INNER JOIN ВидыИспользования ON Сп_ВидИспользования.КодВидИсп = ВидыИспользования.КодВидИсп, Коэффициенты INNER JOIN с_Вход ON Коэффициенты.Год = с_Вход.Год WHERE ((([ВидыИспользования].[Цена_нач_ставка_ед]<Format([Сп_ВидИспользования].[ЦенаМин]*Коэффициенты.КоэфНеЗаготовкаMin,'#,##0.00') Or [ВидыИспользования].[Цена_нач_ставка_ед]>ROUND([Сп_ВидИспользования].[ЦенаМакс]*Коэффициенты.КоэфНеЗаготовкаMax,2))=True) AND ((Сп_ВидИспользования.ДоступЦена)=True) AND ((Сп_ВидИспользования.КодВидИсп)<>'41000000' And (Сп_ВидИспользования.КодВидИсп)<>'01000000') AND (Not (Format([Сп_ВидИспользования].[ЦенаМин]*[Коэффициенты].[КоэфНеЗаготовкаMin],'#;0\.00')) Is Null) AND (Not (Round([Сп_ВидИспользования].[ЦенаМакс]*[Коэффициенты].[КоэфНеЗаготовкаMax],2)) Is Null));",
                                                                    "SELECT ВидыИспользования.Год, ВидыИспользования.КодСубъектаРФ, ВидыИспользования.КодЛесничестваАук, ВидыИспользования.Аукцион_Дата, ВидыИспользования.Аукцион_Номер, '001' AS КодОшибки, 'В лоте '+Str(ВидыИспользования.Лот_Номер)+' (код строки '+Сп_ВидИспользования.КодСтроки+') цена: '+Str(ВидыИспользования.Цена_нач_ставка_ед)+' должна лежать в границаx ('+Str(Format(Сп_ВидИспользования.ЦенаМин*Коэффициенты.КоэфЗаготовкаMin,'#,##0.00'))+', '+Str(ROUND(Сп_ВидИспользования.ЦенаМакс*Коэффициенты.КоэфЗаготовкаMax,2))+')' AS Комментарий FROM Сп_ВидИспользования INNER JOIN ВидыИспользования ON Сп_ВидИспользования.КодВидИсп = ВидыИспользования.КодВидИсп, Коэффициенты INNER JOIN с_Вход ON Коэффициенты.Год = с_Вход.Год WHERE ((([ВидыИспользования].[Цена_нач_ставка_ед]<FORMAT(Коэффициенты.КоэфЗаготовкаMin*[Сп_ВидИспользования].[ЦенаМин],'#,##0.00') Or [ВидыИспользования].[Цена_нач_ставка_ед]>ROUND(Коэффициенты.КоэфЗаготовкаMax*[Сп_ВидИспользования].[ЦенаМакс],2))=True) AND ((Сп_ВидИспользования.ДоступЦена)=True) AND ((Сп_ВидИспользования.КодВидИсп)='01000000'));",
                                                                    "SELECT MaxLt.Год, MaxLt.КодСубъектаРФ, MaxLt.КодЛесничестваАук, MaxLt.Аукцион_Дата, MaxLt.Аукцион_Номер, '002' AS КодОшибки, 'Количество лотов в аукционе '+Str([cnLot])+', а самый большой номер лота '+Str([MxLot]) AS Комментарий FROM (SELECT Год, КодСубъектаРФ, КодЛесничестваАук, Аукцион_Дата, Аукцион_Номер, Max(Лот_Номер) AS MxLot FROM Лоты GROUP BY Год, КодСубъектаРФ, КодЛесничестваАук, Аукцион_Дата, Аукцион_Номер)  AS MaxLt INNER JOIN (SELECT Год, КодСубъектаРФ, КодЛесничестваАук, Аукцион_Дата, Аукцион_Номер, Count(Лот_Номер) AS cnLot FROM Лоты GROUP BY Год, КодСубъектаРФ, КодЛесничестваАук, Аукцион_Дата, Аукцион_Номер)  AS CntLt ON (MaxLt.Год = CntLt.Год) AND (MaxLt.КодСубъектаРФ = CntLt.КодСубъектаРФ) AND (MaxLt.КодЛесничестваАук = CntLt.КодЛесничестваАук) AND (MaxLt.Аукцион_Дата = CntLt.Аукцион_Дата) AND (MaxLt.Аукцион_Номер = CntLt.Аукцион_Номер) WHERE ((([MxLot]>[cnLot])=True));",
                                                                    "SELECT Lt.Год, Lt.КодСубъектаРФ, Lt.КодЛесничестваАук, Lt.Аукцион_Дата, Lt.Аукцион_Номер, '003' AS КодОшибки, 'В лоте '+Str(Lt.Лот_Номер)+' площадь лота '+Str(Lt.Площадь_га)+', a площадь вида '+Str(Vw.Площадь) AS Комментарий FROM Лоты AS Lt INNER JOIN (SELECT Год, КодСубъектаРФ, КодЛесничестваАук, Аукцион_Дата, Аукцион_Номер, КодЛесничества, Лот_Номер, " &
                                                                    " Count(Год) AS cnt, Sum(Площадь_га) AS Площадь " &
                                                                    " FROM ВидыИспользования " &
                                                                    " GROUP BY Год, КодСубъектаРФ, КодЛесничестваАук, Аукцион_Дата, Аукцион_Номер, КодЛесничества, Лот_Номер " &
                                                                    "HAVING Count(Год)=1) " &
                                                                    " AS Vw ON (Lt.Лот_Номер = Vw.Лот_Номер) AND (Lt.КодЛесничества = Vw.КодЛесничества) AND (Lt.Аукцион_Номер = Vw.Аукцион_Номер) AND (Lt.Аукцион_Дата = Vw.Аукцион_Дата) AND (Lt.КодЛесничестваАук = Vw.КодЛесничестваАук) AND (Lt.КодСубъектаРФ = Vw.КодСубъектаРФ) AND (Lt.Год = Vw.Год) WHERE (((Lt.Площадь_га)<>[Vw].[Площадь]));",
                                                                    "SELECT DISTINCT Vw.Год, Vw.КодСубъектаРФ, Vw.КодЛесничестваАук, Vw.Аукцион_Дата, Vw.Аукцион_Номер, '004' AS КодОшибки, 'В лоте '+Str(Vw.Лот_Номер) AS Комментарий FROM (SELECT Vw.Год, Vw.КодСубъектаРФ, Vw.КодЛесничестваАук, Vw.Аукцион_Дата, Vw.Аукцион_Номер, Vw.КодЛесничества, Vw.Лот_Номер, IIf([Vw.Площадь_га]=0,0,Vw.УстЕжОбъём/Vw.Площадь_га) AS Res, Sp.КодСтроки FROM ВидыИспользования AS Vw INNER JOIN Сп_ВидИспользования AS Sp ON Vw.КодВидИсп = Sp.КодВидИсп )  AS Vw WHERE ((Vw.Res>20 Or Vw.Res<0.001) AND Vw.КодСтроки='001')",
                                                                    "SELECT Лоты.Год, Лоты.КодСубъектаРФ, Лоты.КодЛесничестваАук, Лоты.Аукцион_Дата, Лоты.Аукцион_Номер, '005' AS КодОшибки, 'В лоте '+Str([Лоты].[Лот_Номер])+' заявителей больше одного ('+Trim(Str([Лоты].[КолЗаявителей]))+'), а начальная цена такая же, как итоговая' AS Комментарий FROM(Лоты) WHERE ((([Цена_начальная_ед]-[Цена_аукциона_ед])=0) AND ((Лоты.КолЗаявителей)>1));"}
        Dim dt_Контроль As System.Data.DataTable

        Dim cntRows As Integer = 0
        Dim aukName As String = ""
        Dim lesName As String = ""
        Using cn As New OleDbConnection(String.Format(strConnBD, strBD))
            cn.Open()
            Try
                Dim cmdSel As New OleDbCommand
                cmdSel.Connection = cn
                ' With no auctions the routine returns "" before с_Контроль is cleared.
                cmdSel.CommandText = "SELECT COUNT(*) FROM Аукционы;"
                If cmdSel.ExecuteScalar = 0 Then
                    If msgShow Then
                        MsgBox("В базе нет аукционов для контроля", MsgBoxStyle.Information, "Контроль")
                    End If
                    Return ""
                End If


                ' Rules run in list order after the DELETE. Rule 003 only looks at lots with
                ' exactly one usage row (HAVING Count(Год)=1). Rule 004 example: area 0 gives
                ' ratio 0 through its IIf guard, below 0.001, so it is reported; volume 250 on 10
                ' ha gives 25, above 20, and is reported too.
                For Each sqlt As String In listSel
                    cmdSel.CommandText = IIf(sqlt.Contains("DELETE"), "", SqlText) + sqlt
                    cmdSel.ExecuteNonQuery()

                Next

                Using dAd As New OleDbDataAdapter("SELECT * FROM m_ВзятьКонтроль", cn)
                    dt_Контроль = New DataTable("с_Контроль")
                    dAd.Fill(dt_Контроль)
                    cntRows = dt_Контроль.Rows.Count
                End Using

                If cntRows > 0 Then
                    Cursor.Current = Cursors.WaitCursor
                    If Not IO.File.Exists(file_ОшибокКонтроля) Then IO.File.Create(file_ОшибокКонтроля).Close()
                    WriterTXT(file_ОшибокКонтроля, " ", False)
                    If dt_Контроль.Rows.Count > 0 Then

                        WriterTXT(file_ОшибокКонтроля, nameSub + "".PadLeft(3, " ") & "Дата проверки: " & Now.ToShortTimeString & "".PadLeft(12, " ") & "Всего ошибок: " & dt_Контроль.Rows.Count.ToString(), True)
                        WriterTXT(file_ОшибокКонтроля, "", True)
                        Dim textErr As String = ""

                        For Each itm As DataRow In dt_Контроль.Rows
                            ' An auction heading is written, after a blank line, when number or
                            ' date changes; the date part is the first 10 characters of the date's
                            ' text form.
                            If aukName <> (itm("Аукцион_Номер").ToString & "   " & Left(itm("Аукцион_Дата").ToString, 10)) Then
                                WriterTXT(file_ОшибокКонтроля, "", True)
                                aukName = itm("Аукцион_Номер").ToString & "   " & Left(itm("Аукцион_Дата").ToString, 10)
                                WriterTXT(file_ОшибокКонтроля, "".PadLeft(6, " ") & "Аукцион " + aukName, True)
                            End If

                            If lesName <> itm("НаименованиеЛесничества").ToString Then
                                lesName = itm("НаименованиеЛесничества").ToString
                                WriterTXT(file_ОшибокКонтроля, "", True)
                                If Not lesName.Contains("субъект") Then
                                    WriterTXT(file_ОшибокКонтроля, "".PadLeft(8, " ") & lesName & " лесничество", True)
                                End If
                            End If
                            WriterTXT(file_ОшибокКонтроля, "".PadLeft(12, " ") & itm("КодОшибки") & ": " & itm("ТекстОшибки"), True)
                            ' For rule 001 only the text before the first " ц" is printed, i.e.
                            ' the lot and line code without price and bounds; if " ц" were absent
                            ' IndexOf gives -1, Mid raises, and the whole function returns that
                            ' exception text.
                            If itm("КодОшибки") = "001" Then
                                textErr = Mid(itm("Комментарий").ToString(), 1, itm("Комментарий").ToString.IndexOf(" ц"))
                            Else
                                textErr = itm("Комментарий").ToString()
                            End If

                            WriterTXT(file_ОшибокКонтроля, "".PadLeft(12, " ") & "Комментарий: " & textErr, True)
                            WriterTXT(file_ОшибокКонтроля, "", True)
                        Next
                    End If

                    If IO.File.Exists(file_ОшибокКонтроля) Then
                        Process.Start(file_ОшибокКонтроля)
                    Else
                        Return "Файл Ошибки.txt почему-то не существует!"
                    End If

                Else
                    If msgShow Then MsgBox("Нет ошибок.", MsgBoxStyle.Information, "Контроль")
                End If

                Return ""
            Catch ex As Exception
                Return ex.Message
            Finally
                cn.Close()
            End Try
        End Using
    End Function

    ''' <summary>
    ''' Объединяет в выборке аукционов все, что отмечены в колонке nameColumnCheck, а также проверяет на повтор лотов
    ''' </summary>
    ''' <param name="dtview">DataGridView</param>
    Public Function m_ОбъединениеАукционов(ByVal dtview As DataGridView) As String

        ' Merges checked auctions into one auction with forestry "00" for codeYear and codeSub,
        ' taking date and number from the first checked row. Lots of each checked auction are
        ' moved there and its auction row is deleted, unless lot numbers clash with lots already
        ' there; a clash leaves that auction as it is and adds one shared warning to the result.
        ' Finally ПереченьЛотов of the "00" auction is rewritten from its lots. Returns "", the
        ' warning text or an exception message.
        Dim rslt As String = ""
        Dim strLes As String = ""
        Dim strLesCh As String = ""
        Dim indexCh As Integer = 0
        Dim dtAuk_Mn As DateTime
        Dim aukName_Mn As String = ""
        Dim cmd As OleDbCommand
        '1) проверяем на повтор лотов
        '2) создаем аукцион (при необходимости) в аукционах Лесн="00" 
        '3) теперь загоняем при наличии чек-бокс все лоты (в случае ошибки выводим коды лотов - остальное загоняем)
        '3) отмеченные аукционы удаляем, а лоты переименовываем

        Try
            If dtview.Columns.Contains(nameColumnCheck) Then
                ' Indices of grid rows whose check cell holds a value other than False and whose
                ' КодЛесничества is not "00", so the "00" auction is never merged into itself;
                ' with Option Strict Off the cell values are compared late-bound.
                Dim lstIntegr As List(Of Integer) = (
                    From r_ As DataGridViewRow In dtview.Rows
                    Let chs = r_.Cells(nameColumnCheck).Value
                    Let ind = r_.Index
                    Where chs IsNot Nothing AndAlso chs <> False And r_.Cells("КодЛесничества").Value <> "00"
                    Select ind).ToList()
                If lstIntegr.Count > 0 Then

                    indexCh = lstIntegr.Item(0)
                    strLes = "00"
                    ' Cell 4 is read as the auction date and cell 5 as its number, and cell 2
                    ' below as each row's forestry, so the grid columns must keep these positions.
                    dtAuk_Mn = dtview.Rows(indexCh).Cells(4).Value
                    aukName_Mn = dtview.Rows(indexCh).Cells(5).Value.ToString

                    Using cn As New OleDbConnection(String.Format(strConnBD, strBD))
                        cn.Open()
                        cmd = New OleDbCommand
                        cmd.Connection = cn
                        ' Dates are embedded as literals through dateConvert, while the other
                        ' values are positional parameters in the order of the ? marks: year,
                        ' subject, number.
                        cmd.CommandText = $"SELECT COUNT(Год) FROM Аукционы  WHERE Год =? And КодСубъектаРФ = ? And КодЛесничества = '00' AND Аукцион_Дата={dateConvert(dtAuk_Mn)} AND  Аукцион_Номер=?"
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@year", codeYear)
                        cmd.Parameters.AddWithValue("@sub", codeSub)
                        cmd.Parameters.AddWithValue("@auk", aukName_Mn)
                        ' A missing "00" auction is created with an empty ПереченьЛотов, which is
                        ' filled at the end.
                        If cmd.ExecuteScalar = 0 Then
                            cmd.CommandText = $"INSERT INTO Аукционы (Год, КодСубъектаРФ, КодЛесничества, Аукцион_Дата, Аукцион_Номер, ПереченьЛотов) VALUES (?,?,'00',{dateConvert(dtAuk_Mn)},?,'')"
                            cmd.Parameters.Clear()
                            cmd.Parameters.AddWithValue("@year", codeYear)
                            cmd.Parameters.AddWithValue("@sub", codeSub)
                            cmd.Parameters.AddWithValue("@auk", aukName_Mn)
                            cmd.ExecuteNonQuery()
                        End If

                        'Объединяем ВСЕ Лоты в Центральном Аукционе, а затем смортрим ниже - удаляем аукционы с 00 лесничеством, если они приносили лоты в ЦА
                        For Each idxRow As Integer In lstIntegr
                            strLesCh = dtview.Rows(idxRow).Cells(2).Value.ToString 'в каждом отмеченном аукционе свой код лесничества
                            ' First clash test: joins the lots of the "00" auction with those of
                            ' the checked auction on Лот_Номер. An empty join makes ExecuteScalar
                            ' return Nothing, which compares equal to 0 here, and the merge of
                            ' this auction continues.
                            cmd.CommandText = $"SELECT * FROM (SELECT КодЛесничества, Лот_Номер FROM Лоты WHERE Год=? AND КодСубъектаРФ=? AND КодЛесничестваАук='00' AND Аукцион_Дата={dateConvert(dtAuk_Mn)} AND Аукцион_Номер=?)  AS Tbl_Mn INNER JOIN (SELECT КодЛесничества, Лот_Номер FROM Лоты WHERE Год=? AND КодСубъектаРФ=? AND КодЛесничестваАук=? AND Аукцион_Дата={dateConvert(dtview.Rows(idxRow).Cells(4).Value.ToString)} AND Аукцион_Номер=?)  AS Tbl_In ON (Tbl_Mn.Лот_Номер = Tbl_In.Лот_Номер);"
                            cmd.Parameters.Clear()
                            cmd.Parameters.AddWithValue("@year1", codeYear)
                            cmd.Parameters.AddWithValue("@sub1", codeSub)
                            cmd.Parameters.AddWithValue("@auk1", aukName_Mn)
                            cmd.Parameters.AddWithValue("@year2", codeYear)
                            cmd.Parameters.AddWithValue("@sub2", codeSub)
                            cmd.Parameters.AddWithValue("@les2", strLesCh)
                            cmd.Parameters.AddWithValue("@auk2", dtview.Rows(idxRow).Cells(5).Value.ToString)
                            If cmd.ExecuteScalar = 0 Then
                                ' Second test, matching on both КодЛесничества and Лот_Номер
                                ' between the two auctions, selected by number, auction forestry
                                ' and date only; zero matches allow the move.
                                cmd.CommandText = $"SELECT Count(LtMn.КодЛесничества) AS Cnt FROM (SELECT КодЛесничества, Лот_Номер FROM Лоты WHERE Аукцион_Номер=? AND КодЛесничестваАук=? AND Аукцион_Дата={dateConvert(dtAuk_Mn)})  AS LtMn INNER JOIN ( SELECT КодЛесничества, Лот_Номер FROM Лоты WHERE Аукцион_Номер=? AND КодЛесничестваАук=? AND Аукцион_Дата={dateConvert(dtview.Rows(idxRow).Cells(4).Value.ToString)})  AS LtCh ON (LtMn.КодЛесничества = LtCh.КодЛесничества) AND (LtMn.Лот_Номер = LtCh.Лот_Номер);"
                                cmd.Parameters.Clear()
                                cmd.Parameters.AddWithValue("@auk1", aukName_Mn)
                                cmd.Parameters.AddWithValue("@les1", strLes)
                                cmd.Parameters.AddWithValue("@auk2", dtview.Rows(idxRow).Cells(5).Value.ToString)
                                cmd.Parameters.AddWithValue("@les2", dtview.Rows(idxRow).Cells(2).Value.ToString)
                                If cmd.ExecuteScalar = 0 Then
                                    ' Moves the lots: auction forestry becomes "00" and date and
                                    ' number become those of the target auction, after which the
                                    ' checked auction's own row is deleted.
                                    cmd.CommandText = $"UPDATE Лоты SET КодЛесничестваАук='00', Аукцион_Дата={dateConvert(dtAuk_Mn)}, Аукцион_Номер=? WHERE КодЛесничестваАук=? AND Аукцион_Дата={dateConvert(dtview.Rows(idxRow).Cells(4).Value.ToString)} AND Аукцион_Номер=?"
                                    cmd.Parameters.Clear()
                                    cmd.Parameters.AddWithValue("@aukNew", aukName_Mn)
                                    cmd.Parameters.AddWithValue("@les", dtview.Rows(idxRow).Cells(2).Value.ToString)
                                    cmd.Parameters.AddWithValue("@auk", dtview.Rows(idxRow).Cells(5).Value.ToString)
                                    cmd.ExecuteNonQuery()
                                    'Пробуем удалить выделенный Аукцион
                                    cmd.CommandText = $"DELETE FROM Аукционы WHERE КодЛесничества=? AND Аукцион_Дата={dateConvert(dtview.Rows(idxRow).Cells(4).Value.ToString)} AND Аукцион_Номер=?"
                                    cmd.Parameters.Clear()
                                    cmd.Parameters.AddWithValue("@les", dtview.Rows(idxRow).Cells(2).Value.ToString)
                                    cmd.Parameters.AddWithValue("@auk", dtview.Rows(idxRow).Cells(5).Value.ToString)
                                    cmd.ExecuteNonQuery()
                                Else
                                    ' The Contains test keeps the warning once in rslt however
                                    ' many auctions clash.
                                    If Not rslt.Contains("В объединяемых аукционах есть лоты с одинаковыми номерами") Then
                                        rslt += "В объединяемых аукционах есть лоты с одинаковыми номерами" & vbCrLf
                                    End If

                                End If
                            Else
                                If Not rslt.Contains("В объединяемых аукционах есть лоты с одинаковыми номерами") Then
                                    rslt += "В объединяемых аукционах есть лоты с одинаковыми номерами" & vbCrLf
                                End If
                            End If
                        Next

                        Dim dt As New DataTable
                        Dim lstLots As String = ""
                        ' Reads back the lot numbers now in the "00" auction; Field(Of Int16)
                        ' requires Лот_Номер to be a 16-bit integer column, and the distinct,
                        ' ordered numbers feed ListToString.
                        cmd.CommandText = $"SELECT Лот_Номер FROM Лоты WHERE Аукцион_Дата={dateConvert(dtview.Rows(indexCh).Cells(4).Value.ToString)} AND Аукцион_Номер=? AND КодЛесничестваАук='00'"
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@auk", dtview.Rows(indexCh).Cells(5).Value.ToString)
                        Dim reader As OleDbDataReader = cmd.ExecuteReader()


                        dt.Load(reader)
                        Dim lstD = dt.AsEnumerable().Select(Function(r As DataRow) r.Field(Of Int16)("Лот_Номер")).Distinct().ToList()
                        Dim lst_ = (From x In lstD Order By x Ascending).ToList()

                        lstLots = ListToString(lst_)


                        ' The target auction is matched here through convertDate, which parses the
                        ' value by culture, whereas the statements above use dateConvert; both
                        ' yield an Access #month/day/year# literal.
                        cmd.CommandText = $"UPDATE Аукционы SET ПереченьЛотов = ? WHERE КодЛесничества=? AND Аукцион_Дата={convertDate(dtAuk_Mn)} AND Аукцион_Номер=?"
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@lots", lstLots)
                        cmd.Parameters.AddWithValue("@les", strLes)
                        cmd.Parameters.AddWithValue("@auk", aukName_Mn)
                        cmd.ExecuteNonQuery()

                    End Using
                End If

            End If
            Return (rslt)

        Catch ex As Exception
            Return ex.Message
        End Try


    End Function
    ''' <summary>
    ''' Sorts lst in place, so the caller's list is reordered, and collapses runs of consecutive
    ''' numbers into "start-end". Example: 1,2,3,5,7,8 gives "1-3, 5, 7-8": a run starts at 1 and
    ''' closes at 3 because 5 is not 4, 5 stands alone, and 8, being last, closes the run begun at
    ''' 7. A repeated number breaks a run (2,2,3 gives "2, 2-3"); an empty list gives "".
    ''' </summary>
    Public Function ListToString(ByVal lst As List(Of Int16)) As String
        Try
            lst.Sort()
            Dim lst_ As New List(Of String)
            Dim nmStart As String = ""
            For i As Integer = 0 To lst.Count - 1
                If i <> lst.Count - 1 AndAlso lst(i) + 1 = lst(i + 1) Then 'Если это не последняя запись и след запись следующая по номеру то идем далей до первой не соотв условию
                    If nmStart = "" Then
                        ' nmStart holds the run's first number as text; "" means no run is open.
                        nmStart = lst(i)
                    End If
                Else
                    If nmStart <> "" Then
                        lst_.Add(nmStart.ToString & "-" & lst(i).ToString)
                        nmStart = ""
                    Else
                        lst_.Add(lst(i))
                    End If
                End If
            Next

            Return String.Join(", ", lst_)
        Catch ex As Exception
            Return ""
        End Try
    End Function

End Module
