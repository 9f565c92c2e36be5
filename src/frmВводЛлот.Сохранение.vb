Partial Public Class frmВводЛлот
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Doubles single quotes so a value can be placed inside the quoted SQL literals built with
    ''' String.Format. Nothing becomes an empty string.
    ''' </summary>
    Private Shared Function EscapeQuotes(value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Checks the form fields first. Then, in one transaction, it inserts or updates the lot row,
    ''' checks the in-memory ВидыИспользования table against a series of rules, and replaces that
    ''' table's stored rows for the lot. It returns "" on success and "ПередумалПересохранять" when
    ''' the user declines an edit. Otherwise it returns an error text, which gets two leading
    ''' newlines when it comes from inside the transaction.
    ''' </summary>
    Private Function m_Save() As String
        ' Placeholders {0}–{6} identify one lot. This text is also the tail of updateQuery and
        ' deleteFromQuery, so in updateQuery the key values must sit at indexes 0–6 and the new
        ' values at 7–20. The date is unquoted because convertDate's output is inserted as it
        ' stands.
        Dim selectQuery As String = "WHERE Год='{0}' AND КодСубъектаРФ='{1}' AND КодЛесничества='{2}' AND Аукцион_Дата={3} AND " &
            "Аукцион_Номер='{4}' AND КодЛесничестваАук='{5}' AND Лот_Номер={6}"
        ' Has 19 placeholders. Prices go in as quoted literals, and {18} receives a Boolean that
        ' is formatted as text.
        Dim insertQuery As String = "INSERT INTO Лоты (Год, КодСубъектаРФ, КодЛесничества, Аукцион_Дата, Аукцион_Номер, " &
            "КодЛесничестваАук, Лот_Номер, Договор_Организация, Площадь_га, Цена_нач_ставка_ед, Цена_начальная_ед, " &
            "Цена_аукциона_ед, Цена_нач_ставка_лот, Цена_начальная_лот, Цена_аукциона_лот,  ЕдЦены, " &
            "КодОсобенностей, КолЗаявителей, Повторно) " &
            "VALUES('{0}', '{1}', '{2}', {3}, '{4}', '{5}', {6}, '{7}', '{8}', '{9}', '{10}', '{11}', '{12}', '{13}', '{14}', '{15}', '{16}', '{17}', {18})"
        Dim updateQuery As String = "UPDATE Лоты SET КодЛесничества='{7}', Лот_Номер='{8}', Договор_Организация='{9}', " &
            "Площадь_га='{10}', Цена_нач_ставка_ед='{11}', " &
            "Цена_начальная_ед='{12}', Цена_аукциона_ед='{13}', Цена_нач_ставка_лот='{14}', Цена_начальная_лот='{15}', Цена_аукциона_лот='{16}',  " &
            "ЕдЦены='{17}', КодОсобенностей='{18}', КолЗаявителей='{19}', Повторно={20} " & selectQuery


        ' Leaves out КодЛесничества, so the same lot number under any district of the same year,
        ' subject, auction and auction district counts as an existing lot.
        Dim selectQueryWithoutLes As String = "SELECT Count(*) FROM Лоты WHERE Год='{0}' AND КодСубъектаРФ='{1}' AND Аукцион_Дата={2} AND " &
            "Аукцион_Номер='{3}' AND КодЛесничестваАук='{4}' AND Лот_Номер={5}"
        ' Deletes by the full key in selectQuery, including КодЛесничества.
        Dim deleteFromQuery As String = "DELETE FROM ВидыИспользования " & selectQuery
        'Объявляем выражение, по которому проверяем заполненные поля
        Const rowFilter As String = "УстЕжОбъём<>0 OR Цена_нач_ставка_ед<>0 OR Площадь_га<>0 OR Цена_начальная_ед<>0 OR Цена_аукциона_ед<>0 " &
        "Or Цена_нач_ставка_лот<>0 OR Цена_начальная_лот<>0 OR Цена_аукциона_лот<>0"
        'Получаем массив записей из таблицы Виды использования, по которым проходит наше выражение
        Dim rows() As DataRow = ds.Tables("ВидыИспользования").Select(rowFilter)
        'Объявляем запрос, который будет вставлять записи в таблицу видов использования
        Dim insertIntoQuery As String = "INSERT INTO ВидыИспользования" &
            "(Год, КодСубъектаРФ, КодЛесничества, Аукцион_Дата, Аукцион_Номер, КодЛесничестваАук, Лот_Номер, КодВидИсп, УстЕжОбъём, Площадь_га, " &
            "Цена_нач_ставка_ед, Цена_начальная_ед, Цена_аукциона_ед, " &
            "Цена_нач_ставка_лот, Цена_начальная_лот, Цена_аукциона_лот) " &
            "VALUES(@Year, @codeSub, @codeLes, @aukDate, @aukNum, @aukLes, @lotNum, @CodeView, @Volume, @Sqrall, " &
            "@Priece1, @Priece2, @Priece3, " &
            "@Priece4, @Priece5, @Priece6);"

        Try
            ' Checks run in order, and the first one that fails is returned as the message.
            If IsNothing(cmbox_Лесничество.SelectedItem) Then Return "Не выбрано лесничество!"
            If txtbox_NumLot.Text.ToString = "" Then Return "Не введен номер лота!"
            If txtbox_NumLot.Text.ToString = "0" Then Return "Номер лота не может быть 0!"
            ' A zero is rejected above, and any text that is not a whole number within Long range
            ' is rejected here.
            If Not Long.TryParse(txtbox_NumLot.Text.ToString, Nothing) Then Return "Номер лота должен быть числом!"
            If txtbox_Z.Text.ToString = "" Then Return "Количество заявителей не может быть пустым!"
            ' Val gives 0 for non-numeric text, so such text passes this limit.
            If Val(txtbox_Z.Text.ToString) > 100 Then Return "Количество заявителей не может быть больше 100!"
            ' Unless the selected item's first column is "01", a winner must be named. A blank
            ' text, a single space, or text containing "Без " or "б/п" counts as no winner.
            If cmbox_WinnerMode.SelectedItem(0).ToString <> "01" And
                (cmbox_Org.Text = " " Or cmbox_Org.Text = "" Or
                cmbox_Org.Text.ToString.Contains("Без ") Or cmbox_Org.Text.ToString.Contains("б/п")) Then
                Return "Не указан победитель аукциона!"
            End If
            If IsNothing(cmbox_Ed.SelectedItem) Then Return "Не выбрана единица ввода цены!"
            ' The text is compared with the number 0 by implicit conversion. Non-numeric text
            ' makes that comparison throw, and the outer Catch returns the exception message.
            If txtbox_Sqrl.Text = "" Or (txtbox_Sqrl.Text <> "" AndAlso txtbox_Sqrl.Text = 0) Then Return "Не введена общая площадь по лоту!"
            ' Ties the applicant count to the contract code. Code "01" needs the count "0", and a
            ' count of "1" goes with code "04" and only with it. These are text comparisons, so
            ' "00" is not treated as "0".
            If txtbox_Z.Text.ToString <> "0" And cmbox_WinnerMode.SelectedValue.ToString = "01" Then
                Return "Заявители есть, а договор 'не заключён'!"
            End If
            If txtbox_Z.Text.ToString = "1" And cmbox_WinnerMode.SelectedValue.ToString <> "04" Then
                Return "Заявитель один, а особенность не 'заключён с единственным участником'!"
            End If
            If txtbox_Z.Text.ToString <> "1" And cmbox_WinnerMode.SelectedValue.ToString = "04" Then
                Return "Заявитель не один, а особенность 'заключён с единственным участником'!"
            End If
            ' With one applicant, Price22 must not be below Price23. For example, 100 against 120
            ' is rejected.
            If txtbox_Z.Text.ToString = "1" And Val(txtbox_Price22.Text) < Val(txtbox_Price23.Text) Then
                Return "Заявители один, а Итоговая цена больше Начальной!"
            End If
            If mode_ = "edit" Then
                If MessageBox.Show("Вы уверены, что хотите внести изменения в данный лот?", "Изменения", MessageBoxButtons.YesNo) = DialogResult.No Then
                    ' A fixed marker that differs from every error text, returned when the user
                    ' declines the edit.
                    Return "ПередумалПересохранять"
                End If
            End If


            ' Each price text is parsed into its form-level field. TryParse stores 0 when the text
            ' does not parse.
            If txtbox_Price01.Text.ToString <> "0" Or txtbox_Price01.Text.ToString <> "" Then Decimal.TryParse(txtbox_Price01.Text.ToString, Price01_)
            If txtbox_Price02.Text.ToString <> "0" Or txtbox_Price02.Text.ToString <> "" Then Decimal.TryParse(txtbox_Price02.Text.ToString, Price02_)
            If txtbox_Price03.Text.ToString <> "0" Or txtbox_Price03.Text.ToString <> "" Then Decimal.TryParse(txtbox_Price03.Text.ToString, Price03_)
            If txtbox_Price11.Text.ToString <> "0" Or txtbox_Price11.Text.ToString <> "" Then Decimal.TryParse(txtbox_Price11.Text.ToString, Price11_)
            If txtbox_Price12.Text.ToString <> "0" Or txtbox_Price12.Text.ToString <> "" Then Decimal.TryParse(txtbox_Price12.Text.ToString, Price12_)
            If txtbox_Price13.Text.ToString <> "0" Or txtbox_Price13.Text.ToString <> "" Then Decimal.TryParse(txtbox_Price13.Text.ToString, Price13_)
            If txtbox_Price21.Text.ToString <> "0" Or txtbox_Price21.Text.ToString <> "" Then Decimal.TryParse(txtbox_Price21.Text.ToString, Price21_)
            If txtbox_Price22.Text.ToString <> "0" Or txtbox_Price22.Text.ToString <> "" Then Decimal.TryParse(txtbox_Price22.Text.ToString, Price22_)
            If txtbox_Price23.Text.ToString <> "0" Or txtbox_Price23.Text.ToString <> "" Then Decimal.TryParse(txtbox_Price23.Text.ToString, Price23_)
            ' Falls back to 0.0 for empty area text. This value is compared with the use-type
            ' areas further down.
            Sqrl_ = IIf(txtbox_Sqrl.Text.ToString <> "", txtbox_Sqrl.Text, 0.0)
            Using conn_ As New OleDb.OleDbConnection(String.Format(strConnBD, strBD))
                conn_.Open()
                ' Every write below runs in this transaction. Any exception in the inner Try rolls
                ' back both the lot row and the use-type rows.
                Dim oleDbTrans As OleDb.OleDbTransaction = conn_.BeginTransaction(IsolationLevel.ReadCommitted)
                Dim cmd As New OleDb.OleDbCommand
                cmd.Connection = conn_
                cmd.Transaction = oleDbTrans
                Try
                    cmd.CommandText = String.Format(selectQueryWithoutLes, EscapeQuotes(codeYear), EscapeQuotes(codeSub), convertDate(aukDate), EscapeQuotes(aukNum), EscapeQuotes(aukLes), txtbox_NumLot.Text)
                    ' Counts the lots with the entered number in this auction.
                    Dim c As Integer = cmd.ExecuteScalar
                    ' Only the count query has run at this point, so returning here writes
                    ' nothing.
                    If c > 0 And mode_ = "new" Then Return "Такой лот уже существует!"
                    ' In new mode, the organisation, number and contract code are stored in form
                    ' fields. The contract code cdlotOs controls the price checks further down.
                    If mode_ = "new" Then
                        lotOrg = cmbox_Org.Text.ToString
                        lotNum = txtbox_NumLot.Text
                        cdlotOs = cmbox_WinnerMode.SelectedItem(0).ToString
                        ' The _ед price columns take Price01_–Price03_, and the _лот columns take
                        ' Price21_–Price23_.
                        cmd.CommandText = String.Format(insertQuery, EscapeQuotes(codeYear), EscapeQuotes(codeSub), EscapeQuotes(cmbox_Лесничество.SelectedItem(1).ToString),
                                       convertDate(aukDate), EscapeQuotes(aukNum), EscapeQuotes(aukLes), lotNum,
                                       lotOrg.Replace("'", "''"), EscapeQuotes(Sqrl_), Price01_, Price02_, Price03_, Price21_, Price22_, Price23_, EscapeQuotes(cmbox_Ed.SelectedItem.ToString),
                                      EscapeQuotes(cmbox_WinnerMode.SelectedItem(0).ToString), txtbox_Z.Text.ToString.Replace("'", "''"), Chbx_replay.Checked)
                    ElseIf mode_ = "edit" Then
                        ' In edit mode a match blocks saving only when the number was changed. For
                        ' example, if lotNum is "5", the box holds "7" and lot 7 exists, the save
                        ' is rejected.
                        If c > 0 And lotNum <> txtbox_NumLot.Text Then Return "Такой лот уже существует!"
                        ' The WHERE part uses the stored district cdLes_ and the stored number
                        ' lotNum. The new district and number from the form go into {7} and {8},
                        ' so the row's key itself can be changed.
                        cmd.CommandText = String.Format(updateQuery, EscapeQuotes(codeYear), EscapeQuotes(codeSub), EscapeQuotes(cdLes_),
                                                      convertDate(aukDate), EscapeQuotes(aukNum), EscapeQuotes(aukLes), lotNum, EscapeQuotes(cmbox_Лесничество.SelectedItem(1).ToString),
                                       txtbox_NumLot.Text, cmbox_Org.Text.ToString.Replace("'", "''"),
                                       EscapeQuotes(Sqrl_), Price01_, Price02_, Price03_, Price21_, Price22_, Price23_, EscapeQuotes(cmbox_Ed.SelectedItem.ToString),
                                      EscapeQuotes(cmbox_WinnerMode.SelectedItem(0).ToString), txtbox_Z.Text.ToString.Replace("'", "''"), Chbx_replay.Checked)
                    Else : Return "Ошибка!"
                    End If


                    ' The lot row is written before the use-type checks. Any MyException thrown
                    ' below reaches the Catch and is rolled back.
                    cmd.ExecuteNonQuery()
                    ' Here only the exact text "За единицу измерения" picks "ед", and any other
                    ' item picks "лот".
                    Dim strEd As String = IIf(cmbox_Ed.SelectedItem.ToString = "За единицу измерения", "ед", "лот")

                    Dim kvp As KeyValuePair(Of String, String)
                    ' A Boolean compared with 0 is True when it is False, so this finds rows with
                    ' a volume or price but no area. Rows coded "01…" other than "01000000" are
                    ' exempt.
                    Dim wrds As List(Of String) = (From r_ As DataRow In ds.Tables("ВидыИспользования")
                                                  Where (r_.Field(Of Decimal?)("УстЕжОбъём").HasValue Or r_.Field(Of Decimal?)("Цена_нач_ставка_ед").HasValue Or r_.Field(Of Decimal?)("Цена_начальная_ед").HasValue Or
                                                         r_.Field(Of Decimal?)("Цена_аукциона_ед").HasValue Or r_.Field(Of Decimal?)("Цена_нач_ставка_лот").HasValue Or r_.Field(Of Decimal?)("Цена_начальная_лот").HasValue Or
                                                         r_.Field(Of Decimal?)("Цена_аукциона_лот").HasValue) And
                                                         r_.Field(Of Decimal?)("Площадь_га").HasValue = 0 And
                                                         (r_.Field(Of String)("КодВидИсп") Like "01*" And r_.Field(Of String)("КодВидИсп") <> "01000000") = 0
                                                  Select r_.Field(Of String)("КодСтроки")).ToList
                    ' Only the КодСтроки of the first offending row is reported.
                    If wrds.Count > 0 Then Throw New MyException($"По одному из заполненных видов использования (в строке {wrds(0)}) не введена площадь")
                    ' Finds rows with an area or any price but no volume. No codes are exempt.
                    wrds = (From r_ As DataRow In ds.Tables("ВидыИспользования")
                            Where (r_.Field(Of Decimal?)("Площадь_га").HasValue Or r_.Field(Of Decimal?)("Цена_нач_ставка_ед").HasValue Or r_.Field(Of Decimal?)("Цена_начальная_ед").HasValue Or
                             r_.Field(Of Decimal?)("Цена_аукциона_ед").HasValue Or r_.Field(Of Decimal?)("Цена_нач_ставка_лот").HasValue Or r_.Field(Of Decimal?)("Цена_начальная_лот").HasValue Or
                             r_.Field(Of Decimal?)("Цена_аукциона_лот").HasValue) And
                             r_.Field(Of Decimal?)("УстЕжОбъём").HasValue = 0
                            Select r_.Field(Of String)("КодСтроки")).ToList
                    If wrds.Count > 0 Then Throw New MyException($"По одному из заполненных видов использования (в строке {wrds(0)}) не введён объём")

                    ' Maps each price column of the chosen unit to its wording in the error
                    ' message. Every row coded "01…" other than "01000000" must hold each of these
                    ' prices, whether or not other values are entered.
                    For Each kvp In New Dictionary(Of String, String) From {{"Цена_нач_ставка_" & strEd, "начальная цена предмета аукциона, исчисленная по ставкам платы"},
                        {"Цена_начальная_" & strEd, "начальная цена предмета аукциона"},
                        {"Цена_аукциона_" & strEd, "цена по итогам аукциона"}}
                        ' Contract code "01" skips the auction-result price, since there is then
                        ' no result to enter.
                        If cdlotOs = "01" And kvp.Value = "цена по итогам аукциона" Then Continue For
                        wrds = (From r_ As DataRow In ds.Tables("ВидыИспользования")
                                Where r_.Field(Of String)("КодВидИсп").ToString <> "01000000" And r_.Field(Of String)("КодВидИсп") Like "01*" And r_.Field(Of Decimal?)(kvp.Key).HasValue = 0
                                Select r_.Field(Of String)("КодСтроки")).ToList
                        If wrds.Count > 0 Then Throw New MyException(String.Format("По одному из заполненных видов использования (в строке {1}) не введена {0}", kvp.Value, wrds(0)))
                    Next

                    ' No row whose code ends in "000000" may have an area greater than the lot
                    ' total. For example, a total of 10 with a row of 12 fails.
                    wrds = (From r_ As DataRow In ds.Tables("ВидыИспользования")
                            Where r_.Field(Of String)("КодВидИсп") Like "*000000" AndAlso r_.Field(Of Decimal?)("Площадь_га").HasValue
                            Select r_.Field(Of String)("КодСтроки")).ToList
                    If wrds.Count > 0 Then
                        wrds = (From r_ As DataRow In ds.Tables("ВидыИспользования")
                                Where r_.Field(Of String)("КодВидИсп") Like "*000000" AndAlso r_.Field(Of Decimal?)("Площадь_га") > Sqrl_
                                Select r_.Field(Of String)("КодСтроки")).ToList
                        If wrds.Count > 0 Then Throw New MyException($"Общая площадь по лоту меньше, чем площадь одного из видов использования (в строке {wrds(0)})")
                    End If

                    ' The areas of these rows must also not add up to more than the total. For
                    ' example, 4 + 7 = 11 fails against 10. Sum skips empty areas.
                    wrds = (From r_ As DataRow In ds.Tables("ВидыИспользования")
                            Where r_.Field(Of String)("КодВидИсп") Like "*000000" AndAlso r_.Field(Of Decimal?)("Площадь_га").HasValue
                            Select r_.Field(Of String)("КодСтроки")).ToList
                    Dim wrds_ As List(Of Decimal?)
                    If wrds.Count > 0 Then
                        Dim sqrls As List(Of Decimal?) = (From r_ As DataRow In ds.Tables("ВидыИспользования")
                                                         Where r_.Field(Of String)("КодВидИсп") Like "*000000" AndAlso r_.Field(Of Decimal?)("Площадь_га").HasValue
                                                         Select r_.Field(Of Decimal?)("Площадь_га")).ToList
                        If sqrls.Count > 0 AndAlso sqrls.Sum() > Sqrl_ Then Throw New MyException($"Общая площадь по лоту меньше, чем сумма площадей видов использования")
                    End If

                    ''Сравнение площадей видов и подвидов

                    Dim bs_space As Decimal = 0,
                        bs_KDB As String = ""
                    ' For each group code, the area of the first row matching the parent pattern
                    ' (0 if there is none) must not exceed the sum of the matching sub-row areas.
                    ' For example, a parent of 6 with sub-rows of 2 and 3 fails. The row shown in
                    ' the message is "0", then the group's first digit plus 1, then "0", so "14"
                    ' gives "020".
                    For Each kdb As String In {"14", "23", "33"}
                        bs_KDB = kdb
                        Dim bs_spaces As List(Of Decimal?) = (From r_ As DataRow In ds.Tables("ВидыИспользования")
                                Where r_.Field(Of String)("КодВидИсп") Like "0*000000" And (r_.Field(Of String)("КодВидИсп").Substring(2, 2) = bs_KDB) And r_.Field(Of String)("КодВидИсп") <> "0" & bs_KDB & "000000"
                                Select r_.Field(Of Decimal?)("Площадь_га")).ToList
                        bs_space = 0
                        If bs_spaces.Count > 0 Then bs_space = bs_spaces(0).Value
                        wrds_ = (From r_ As DataRow In ds.Tables("ВидыИспользования")
                                Where r_.Field(Of String)("КодВидИсп") Like "0" & bs_KDB & "00*00" And r_.Field(Of String)("КодВидИсп") <> "0" & bs_KDB & "000000"
                                Select r_.Field(Of Decimal?)("Площадь_га")).ToList
                        If wrds_.Sum() < bs_space Then Throw New MyException($"Сумма площадей по подвидам использования меньше площади по виду использования (в строке 0{(Integer.Parse(kdb.Substring(0, 1)) + 1).ToString}0) меньше, чем площадь одного из входящих в него подвидов использования")
                    Next

                    bs_space = 0
                    bs_KDB = ""
                    ' Second pass over the same groups: no single sub-row may exceed its parent's
                    ' area. For example, a parent of 6 and a sub-row of 7 fail. When no parent
                    ' area is found, any positive sub-row area fails.
                    For Each kdb As String In {"14", "23", "33"}
                        bs_KDB = kdb
                        Dim bs_spaces As List(Of Decimal?) = (From r_ As DataRow In ds.Tables("ВидыИспользования")
                                Where r_.Field(Of String)("КодВидИсп") Like "0*000000" And (r_.Field(Of String)("КодВидИсп").Substring(2, 2) = bs_KDB) And r_.Field(Of String)("КодВидИсп") <> "0" & bs_KDB & "000000"
                                Select r_.Field(Of Decimal?)("Площадь_га")).ToList
                        bs_space = 0
                        If bs_spaces.Count > 0 Then bs_space = bs_spaces(0).Value
                        wrds_ = (From r_ As DataRow In ds.Tables("ВидыИспользования")
                                Where r_.Field(Of String)("КодВидИсп") Like "0" & bs_KDB & "00*00" And r_.Field(Of String)("КодВидИсп") <> "0" & bs_KDB & "000000" And
                                      r_.Field(Of Decimal?)("Площадь_га") > bs_space
                                Select r_.Field(Of Decimal?)("Площадь_га")).ToList
                        If wrds_.Count > 0 Then Throw New MyException($"Площадь по одному из видов использования (в строке 0{(Integer.Parse(kdb.Substring(0, 1)) + 1).ToString}0) меньше, чем площадь одного из входящих в него подвидов использования")
                    Next

                    Dim sts As List(Of String)
                    Dim resTr As String
                    ' Both suffixes are checked, with the chosen unit first, so its errors are
                    ' reported before those of the other unit.
                    If strEd = "ед" Then sts = New List(Of String) From {"_ед", "_лот"} Else sts = New List(Of String) From {"_лот", "_ед"}
                    For Each resTrs As String In sts
                        resTr = resTrs

                        ' A row is flagged only when both prices are present and the auction price
                        ' is below the initial price. A comparison with an empty value does not
                        ' count as a match.
                        wrds = (From r_ As DataRow In ds.Tables("ВидыИспользования")
                                Where r_.Field(Of Decimal?)("Цена_аукциона" & resTr).HasValue And
                                      r_.Field(Of Decimal?)("Цена_аукциона" & resTr) < r_.Field(Of Decimal?)("Цена_начальная" & resTr)
                                Select r_.Field(Of String)("КодСтроки")).ToList
                        If wrds.Count > 0 Then
                            Throw New MyException($"Цена по итогам аукциона меньше начальной цены предмета аукциона (в строке {wrds(0)}, {IIf(strEd = "ед", "ЗА ЕДИНИЦУ", "ПО ЛОТУ")})")
                        End If

                        ' In the same way, the initial price must not be below the initial price
                        ' based on rates.
                        wrds = (From r_ As DataRow In ds.Tables("ВидыИспользования")
                                Where r_.Field(Of Decimal?)("Цена_начальная" & resTr).HasValue And
                                      r_.Field(Of Decimal?)("Цена_начальная" & resTr) < r_.Field(Of Decimal?)("Цена_нач_ставка" & resTr)
                                Select r_.Field(Of String)("КодСтроки")).ToList
                        If wrds.Count > 0 Then
                            Throw New MyException($"Начальная цена предмета аукциона меньше начальной цены предмета аукциона, исчисленной по ставкам платы (в строке {wrds(0)}, {IIf(strEd = "ед", "ЗА ЕДИНИЦУ", "ПО ЛОТУ")})")
                        End If

                        ' Re-reads the filled rows on each pass. These rows are the ones inserted
                        ' below, and at least one is required.
                        rows = ds.Tables("ВидыИспользования").Select(rowFilter)
                        If rows.Count = 0 Then Throw New MyException("Нет ни одного заполненного вида использования!")
                    Next


                    ' Removes the lot's stored use-type rows under the current district and number
                    ' before inserting the filled rows again.
                    cmd.CommandText = String.Format(deleteFromQuery, EscapeQuotes(codeYear), EscapeQuotes(codeSub), EscapeQuotes(cmbox_Лесничество.SelectedItem(1).ToString), convertDate(aukDate), EscapeQuotes(aukNum), EscapeQuotes(aukLes), txtbox_NumLot.Text)
                    cmd.ExecuteNonQuery()
                    cmd.CommandText = String.Format(insertIntoQuery, codeYear, codeSub, cmbox_Лесничество.SelectedItem(1).ToString,
                                   convertDate(aukDate), aukNum, aukLes, txtbox_NumLot.Text)
                    ' Each filled row becomes one INSERT built from literals. Empty columns are
                    ' written as an unquoted 0, and other values as quoted text.
                    For Each row_ In rows
                        cmd.Parameters.Clear()
                        cmd.CommandText = String.Format("INSERT INTO ВидыИспользования" &
            "(Год, КодСубъектаРФ, КодЛесничества, Аукцион_Дата, Аукцион_Номер, КодЛесничестваАук, Лот_Номер, КодВидИсп, УстЕжОбъём, Площадь_га, " &
            "Цена_нач_ставка_ед, Цена_начальная_ед, Цена_аукциона_ед, " &
            "Цена_нач_ставка_лот, Цена_начальная_лот, Цена_аукциона_лот) " &
            "VALUES('{0}', '{1}', '{2}', {3}, '{4}', '{5}', {6}, '{7}', {8}, {9}, {10}, {11}, {12}, {13}, {14}, {15});", EscapeQuotes(codeYear), EscapeQuotes(codeSub), EscapeQuotes(cmbox_Лесничество.SelectedItem(1).ToString),
                                   convertDate(aukDate), EscapeQuotes(aukNum), EscapeQuotes(aukLes), txtbox_NumLot.Text,
                                       EscapeQuotes(row_("КодВидИсп").ToString), IIf(row_("УстЕжОбъём") Is DBNull.Value, "0", "'" & row_("УстЕжОбъём").ToString & "'"),
                                   IIf(row_("Площадь_га") Is DBNull.Value, "0", "'" & row_("Площадь_га").ToString & "'"),
                                   IIf(row_("Цена_нач_ставка_ед") Is DBNull.Value, "0", "'" & row_("Цена_нач_ставка_ед").ToString & "'"),
                                   IIf(row_("Цена_начальная_ед") Is DBNull.Value, "0", "'" & row_("Цена_начальная_ед").ToString & "'"),
                                   IIf(row_("Цена_аукциона_ед") Is DBNull.Value, "0", "'" & row_("Цена_аукциона_ед").ToString & "'"),
                                   IIf(row_("Цена_нач_ставка_лот") Is DBNull.Value, "0", "'" & row_("Цена_нач_ставка_лот").ToString & "'"),
                                   IIf(row_("Цена_начальная_лот") Is DBNull.Value, "0", "'" & row_("Цена_начальная_лот").ToString & "'"),
                                   IIf(row_("Цена_аукциона_лот") Is DBNull.Value, "0", "'" & row_("Цена_аукциона_лот").ToString & "'"))

                        cmd.ExecuteNonQuery()
                    Next

                    ' After commit, the parent reloads its data and finds the saved lot by its key
                    ' and organisation.
                    oleDbTrans.Commit()
                    parent_.m_ВзятьДанные()
                    parent_.m_НайтиИндекс(cmbox_Лесничество.SelectedItem(1).ToString, aukNum, aukDate, aukLes, txtbox_NumLot.Text.ToString, cmbox_Org.Text.ToString)
                Catch eq As Exception
                    ' Rolls back both the lot row and any use-type rows written so far.
                    oleDbTrans.Rollback()
                    Return vbNewLine & vbNewLine & eq.Message.ToString
                End Try
            End Using

            Return ""
        Catch ex As Exception
            ' Catches failures from the checks and the connection that occur outside the
            ' transaction block.
            Return ex.Message.ToString
        End Try
    End Function
End Class
