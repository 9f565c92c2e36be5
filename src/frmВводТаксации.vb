Imports System.Data.OleDb


''' <summary>
''' Dialog for entering one forest plot's areas in two ways: by three categories and by taxation
''' method. The row lives in Данные_18ГЛР_3_ПлощадьЛУ and is keyed by codeSub, the selected forestry
''' and the plot text. Saving stores that row, copies the category total into
''' Данные_18ГЛР_2_ОбъектыЛУ and refreshes frmTaxation. frmTaxation stays hidden while this form is
''' open.
''' </summary>
Public Class frmВводТаксации
    ''' <summary>
    ''' cdLes_ picks the forestry in the combo on load and LesUc_ fills the plot box. Together with
    ''' codeSub they form the key that every query below uses, so the caller must set them before
    ''' showing the form.
    ''' </summary>
    Public cdLes_, nameLes_, LesUc_, cdUcLes_ As String
    'Проверка лесного участка
    Public PrLesUc As Boolean
    'Данные по аукциону
    Public aukNum As String = ""
    Public aukDate As String = ""
    Public aukLes As String = ""
    'Данные по лоту
    Public lotNum As String = ""
    Public lotOrg As String = ""
    'Наименование услуги
    Public Sqrl_ As Decimal = 0
    Public Ed_ As String = "За единицу измерения"
    'Площади по разрядам и методам таксации
    Public Sqr_r1_ As Decimal = 0
    Public Sqr_r2_ As Decimal = 0
    Public Sqr_r3_ As Decimal = 0
    Public Sqr_g_ As Decimal = 0
    Public Sqr_gi_ As Decimal = 0
    Public Sqr_act_ As Decimal = 0
    Public Sqr_dg_ As Decimal = 0
    Public Sqr_da_ As Decimal = 0
    Public Sqr_dk_ As Decimal = 0
    'Данные по процентам
    Public parent_ As New frmЛоты
    'Режим формы
    Public mode_ As String = ""
    Public Price1_ As Decimal = 0
    Public Price2_ As Decimal = 0
    Public Price3_ As Decimal = 0

    Private Sub cmb_Лесничество_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_Лесничество.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' On any failure the Catch disposes the form, shows the message and brings frmTaxation back,
    ''' so the hidden parent is never left invisible.
    ''' </summary>
    Private Sub frmВводТаксации_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'Основная информация
        frmTaxation.Hide()

        Me.Cursor = Cursors.WaitCursor
        Try
            Me.Text = appProject & Version & " -Площадь ЛУ"

            'Лесничество
            m_ОбновлениеСписковСубЛесн(cmb_Лесничество, "")
            ' Лесничество и лесной участок объекта (на форме не изменяются)
            cmb_Лесничество.SelectedValue = cdLes_
            txt_LesUc.Text = LesUc_


            'Данные
            Dim strErr As String = n_Данные()
            ' n_Данные returns "new", "edit" or error text. Anything else is thrown so that the
            ' Catch below handles it like any other load error.
            If strErr <> "new" AndAlso strErr <> "edit" Then Throw New Exception(strErr)
            ' Заполнение полей сохранёнными площадями
            If mode_ = "edit" Then
                txt_Category1.Text = Sqr_r1_
                txt_Category2.Text = Sqr_r2_
                txt_Category3.Text = Sqr_r3_
                txt_Glaz.Text = Sqr_g_
                txt_GlazIz.Text = Sqr_gi_
                txt_Act.Text = Sqr_act_

                txt_Desh_glaz.Text = Sqr_dg_
                txt_Desh_aero.Text = Sqr_da_
                txt_Desh_kosmo.Text = Sqr_dk_
            End If


            txt_Category1.Select()
        Catch ex As Exception
            Dispose()
            MsgBox(ex.Message, vbExclamation, "Ошибка")
            frmTaxation.Show()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#Region "Получение данных"

    ''' <summary>Параметры ключа (субъект, лесничество, лесной участок) в порядке знаков ? в запросе.</summary>
    Private Sub n_ДобавитьПараметры(ByVal cmd As OleDbCommand)
        cmd.Parameters.AddWithValue("@КодСубъектаРФ", String.Format("{0}", codeSub))
        cmd.Parameters.AddWithValue("@КодЛесничества", String.Format("{0}", cmb_Лесничество.SelectedValue))
        cmd.Parameters.AddWithValue("@ЛеснойУчасток", String.Format("{0}", txt_LesUc.Text))
    End Sub

    ''' <summary>
    ''' Reads the stored row for the current key. It returns "new" when there is none, "edit" after
    ''' loading the first row into the area fields, or the error text.
    ''' </summary>
    Private Function n_Данные() As String
        Dim strQuery As String = "WHERE КодСубъектаРФ=? AND КодЛесничества=? AND ЛеснойУчасток=?  "
        Dim SQL As String = "SELECT DS.[1_Разряд], DS.[2_Разряд], DS.[3_Разряд], DS.Глаз, DS.ГлазИзм, DS.[1_Дешиф], DS.[2_Дешиф], DS.[3_Дешиф], DS.Актуализация FROM Данные_18ГЛР_3_ПлощадьЛУ AS DS " & strQuery
        Using cn As New OleDbConnection(String.Format(strConnBD, strBD))
            Try
                cn.Open()
                ' Only the method fields are reset here. In "new" mode Sqr_r1_ to Sqr_r3_ keep
                ' whatever they already held.
                Sqr_g_ = 0
                Sqr_gi_ = 0
                Sqr_act_ = 0

                Sqr_dg_ = 0
                Sqr_da_ = 0
                Sqr_dk_ = 0


                Using da As New OleDbDataAdapter(SQL, cn)
                    n_ДобавитьПараметры(da.SelectCommand)
                    Dim dt As New DataTable("ПлощадьЛесничества")
                    da.Fill(dt)
                    If dt.Rows.Count = 0 Then
                        mode_ = "new"
                        Return "new"
                    End If
                    ' The indexes follow the SELECT order, so Item(5) to Item(7) are the three
                    ' decoding columns and Item(8) is Актуализация. A NULL cell gives "" from
                    ' ToString, TryParse fails and the field becomes 0.
                    Decimal.TryParse(dt.Rows(0).Item(0).ToString, Sqr_r1_)
                    Decimal.TryParse(dt.Rows(0).Item(1).ToString, Sqr_r2_)
                    Decimal.TryParse(dt.Rows(0).Item(2).ToString, Sqr_r3_)
                    Decimal.TryParse(dt.Rows(0).Item(3).ToString, Sqr_g_)
                    Decimal.TryParse(dt.Rows(0).Item(4).ToString, Sqr_gi_)

                    Decimal.TryParse(dt.Rows(0).Item(5).ToString, Sqr_dg_)
                    Decimal.TryParse(dt.Rows(0).Item(6).ToString, Sqr_da_)
                    Decimal.TryParse(dt.Rows(0).Item(7).ToString, Sqr_dk_)

                    Decimal.TryParse(dt.Rows(0).Item(8).ToString, Sqr_act_)

                    mode_ = "edit"
                    Return "edit"
                End Using
            Catch ex As Exception
                ' The error is returned as text, not thrown. frmВводТаксации_Load turns it into an
                ' exception.
                Return "Ошибка при обновлении данных: " & vbCrLf & ex.Message.ToString
            Finally

            End Try
        End Using

    End Function

    ''' <summary>
    ''' Recomputes the decoding total txt_Desh from its three parts. A field that is empty,
    ''' non-numeric or zero adds 0, so 10, 5 and an empty field give 15.
    ''' </summary>
    Private Sub txt_Desh_glaz_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Desh_kosmo.TextChanged, txt_Desh_aero.TextChanged, txt_Desh_glaz.TextChanged
        Dim dg, da, dk As Decimal
        dg = 0
        da = 0
        dk = 0
        If IsNumeric(txt_Desh_glaz.Text.ToString) Then
            If CDec(txt_Desh_glaz.Text.ToString) <> "0" Then
                Decimal.TryParse(txt_Desh_glaz.Text.ToString, dg)
            End If
        End If
        If IsNumeric(txt_Desh_aero.Text.ToString) Then
            If CDec(txt_Desh_aero.Text.ToString) <> "0" Then
                Decimal.TryParse(txt_Desh_aero.Text.ToString, da)
            End If
        End If
        If IsNumeric(txt_Desh_kosmo.Text.ToString) Then
            If CDec(txt_Desh_kosmo.Text.ToString) <> "0" Then
                Decimal.TryParse(txt_Desh_kosmo.Text.ToString, dk)
            End If
        End If

        ' Итого по дешифровочному методу
        txt_Desh.Text = dg + da + dk


    End Sub

    ''' <summary>
    ''' Adds the eye, eye-with-measurement and actualization fields to the decoding total to give
    ''' txt_Cat_tact, the method total that m_Save checks. txt_Desh has no handler of its own, so
    ''' the three decoding fields are listed here to rerun this sum when they change.
    ''' </summary>
    Private Sub txt_Glaz_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Act.TextChanged, txt_GlazIz.TextChanged, txt_Desh_kosmo.TextChanged, txt_Desh_aero.TextChanged, txt_Desh_glaz.TextChanged, txt_Glaz.TextChanged
        Dim ge, gi, a, d As Decimal
        ge = 0
        gi = 0
        a = 0
        d = 0
        If IsNumeric(txt_Glaz.Text.ToString) Then
            If CDec(txt_Glaz.Text.ToString) <> "0" Then
                Decimal.TryParse(txt_Glaz.Text.ToString, ge)
            End If
        End If
        If IsNumeric(txt_GlazIz.Text.ToString) Then
            If CDec(txt_GlazIz.Text.ToString) <> "0" Then
                Decimal.TryParse(txt_GlazIz.Text.ToString, gi)
            End If
        End If
        If IsNumeric(txt_Act.Text.ToString) Then
            If CDec(txt_Act.Text.ToString) <> "0" Then
                Decimal.TryParse(txt_Act.Text.ToString, a)
            End If
        End If
        If IsNumeric(txt_Desh.Text.ToString) Then
            If CDec(txt_Desh.Text.ToString) <> "0" Then
                Decimal.TryParse(txt_Desh.Text.ToString, d)
            End If
        End If
        txt_Cat_tact.Text = ge + gi + a + d
    End Sub


    ''' <summary>
    ''' Recomputes the category total from the three category fields, treating empty or non-numeric
    ''' input as 0.
    ''' </summary>
    Private Sub txt_Category1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_Category1.TextChanged, txt_Category2.TextChanged, txt_Category3.TextChanged
        Dim r1, r2, r3 As Decimal
        r1 = 0
        r2 = 0
        r3 = 0
        If IsNumeric(txt_Category1.Text.ToString) Then
            If CDec(txt_Category1.Text.ToString) <> "0" Then
                Decimal.TryParse(txt_Category1.Text.ToString, r1)
            End If
        End If
        If IsNumeric(txt_Category2.Text.ToString) Then
            If CDec(txt_Category2.Text.ToString) <> "0" Then
                Decimal.TryParse(txt_Category2.Text.ToString, r2)
            End If
        End If
        If IsNumeric(txt_Category3.Text.ToString) Then
            If CDec(txt_Category3.Text.ToString) <> "0" Then
                Decimal.TryParse(txt_Category3.Text.ToString, r3)
            End If
        End If
        ' Итого по разрядам — это и площадь лесного участка
        txt_Category.Text = r1 + r2 + r3
        txt_Sqr_ЛУ.Text = r1 + r2 + r3
    End Sub

#End Region

    ''' <summary>
    ''' m_Save returns "" on success, "ПередумалПересохранять" when the user declines the edit, or
    ''' an error text. The object area is updated only after the save has committed, because
    ''' n_ОбновитьПлощадь reads the saved columns back.
    ''' </summary>
    Private Sub btn_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Save.Click
        Dim err As String = m_Save()
        If err = "ПередумалПересохранять" Then
            Exit Sub
        ElseIf err = "" Then
            ' Обновляем площадь объекта и таблицу объектов
            n_ОбновитьПлощадь()
            frmTaxation.m_ДаннВТаблицу()
            Close()
        Else
            MsgBox("Ошибка: " & err & vbCrLf & vbCrLf & "Невозможно сохранить введённые данные!", vbExclamation, "Ошибка")
        End If
    End Sub

#Region "Обновление данных"
    ''' <summary>
    ''' Sums the three stored category columns for the key and writes the result as Площадь of the
    ''' matching row in Данные_18ГЛР_2_ОбъектыЛУ. Errors are shown here rather than returned.
    ''' </summary>
    Public Sub n_ОбновитьПлощадь()
        ' Площадь объекта — сумма сохранённых площадей по разрядам
        Dim SQL As String = "SELECT [1_Разряд] + [2_Разряд] + [3_Разряд]  as Площадь FROM Данные_18ГЛР_3_ПлощадьЛУ WHERE КодСубъектаРФ=? AND КодЛесничества=? AND ЛеснойУчасток=? "
        Dim strQuery As String = "WHERE КодСубъектаРФ=? AND КодЛесничества=? AND ЛеснойУчасток=?  "
        Dim SQLUpd As String = "UPDATE Данные_18ГЛР_2_ОбъектыЛУ SET [Площадь]={3} " & strQuery
        Using cn As New OleDbConnection(String.Format(strConnBD, strBD))
            Try
                cn.Open()
                Dim dtsr As New DataTable("Площадь")
                ' Any table named Площадь is removed from ds both before and after the work.
                If ds.Tables.Contains("Площадь") Then
                    ds.Tables.Remove("Площадь")
                End If
                Using da As New OleDbDataAdapter(SQL, cn)
                    n_ДобавитьПараметры(da.SelectCommand)
                    da.Fill(dtsr)

                End Using
                ' Sum runs over all rows returned for the key and gives 0 when no row matches.
                Dim sum_ As Decimal = dtsr.AsEnumerable.Sum(Function(r) r.Field(Of Decimal)("Площадь"))

                ' The sum is inserted as text at {3} with its comma turned into a point, so 12,5
                ' becomes 12.5. The key is bound through the three ? parameters.
                Dim cmd As New OleDbCommand(String.Format(SQLUpd, codeSub, cmb_Лесничество.SelectedValue, txt_LesUc.Text, Replace(sum_, ",", ".")), cn)
                n_ДобавитьПараметры(cmd)
                cmd.ExecuteNonQuery()
                cn.Close()
            Catch ex As Exception
                MsgBox("Ошибки в данных: " & ex.Message, vbExclamation, "Ошибки в данных")
            Finally
                If ds.Tables.Contains("Площадь") Then
                    ds.Tables.Remove("Площадь")
                End If
            End Try
        End Using
    End Sub
#End Region
#Region "Сохранение данных"

    ''' <summary>
    ''' Validates the totals, asks for confirmation in edit mode, then inserts or updates the row
    ''' inside one transaction. It returns "" on success and error text otherwise.
    ''' </summary>
    Private Function m_Save() As String
        Dim SQLSelect As String = "WHERE КодСубъектаРФ=? AND КодЛесничества=? AND ЛеснойУчасток=?  "
        Dim SQLInsert As String = "INSERT INTO Данные_18ГЛР_3_ПлощадьЛУ (КодСубъектаРФ, КодЛесничества,  ЛеснойУчасток, [1_Разряд], [2_Разряд], [3_Разряд], Глаз, ГлазИзм, [1_Дешиф], [2_Дешиф], [3_Дешиф], Актуализация) " &
                                        "VALUES(?, ?, ?, {3}, {4}, {5}, {6}, {7}, {8}, {9}, {10}, {11})"
        Dim SQLUpdate As String = "UPDATE Данные_18ГЛР_3_ПлощадьЛУ SET [1_Разряд]={3}, [2_Разряд]={4}, [3_Разряд]={5}, [Глаз]={6}, [ГлазИзм]={7}, [1_Дешиф]={8}, [2_Дешиф]={9}, [3_Дешиф]={10}, Актуализация={11} " & SQLSelect
        Dim Check As String = "SELECT Count(*) FROM Данные_18ГЛР_3_ПлощадьЛУ " & SQLSelect
        Try
            Dim sq_, sq_tact As Decimal
            ' A failed parse leaves 0, so two empty totals are equal and pass. Categories 10+5=15
            ' against methods 12+3=15 pass, while 15 against 14 is refused.
            Decimal.TryParse(txt_Category.Text.ToString, sq_)
            Decimal.TryParse(txt_Cat_tact.Text.ToString, sq_tact)
            ' Площади по разрядам и по методам должны совпадать
            If sq_ <> sq_tact Then
                Return "Площади по разрядам и методам должны быть равны!"
            End If
            If mode_ = "edit" Then
                ' The returned marker makes btn_Save_Click exit without a message and keeps the
                ' form open.
                If MessageBox.Show("Вы уверены, что хотите внести изменения в данные?", "Изменения", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
                    Return "ПередумалПересохранять"
                End If
            End If


            Using cn As New OleDbConnection(String.Format(strConnBD, strBD))
                cn.Open()
                ' The count and the write share one transaction, so both run under a single commit
                ' or rollback.
                Dim tr As OleDbTransaction = cn.BeginTransaction(IsolationLevel.ReadCommitted)
                Dim cmd As New OleDbCommand
                cmd.Connection = cn
                cmd.Transaction = tr
                Try
                    ' Every area field is reread from its text box, and an unparsable entry leaves
                    ' 0.
                    Sqr_g_ = 0
                    Sqr_gi_ = 0
                    Sqr_act_ = 0
                    Sqr_dg_ = 0
                    Sqr_da_ = 0
                    Sqr_dk_ = 0
                    Decimal.TryParse(txt_Category1.Text.ToString, Sqr_r1_)
                    Decimal.TryParse(txt_Category2.Text.ToString, Sqr_r2_)
                    Decimal.TryParse(txt_Category3.Text.ToString, Sqr_r3_)
                    Decimal.TryParse(txt_Glaz.Text.ToString, Sqr_g_)
                    Decimal.TryParse(txt_GlazIz.Text.ToString, Sqr_gi_)
                    Decimal.TryParse(txt_Act.Text.ToString, Sqr_act_)

                    Decimal.TryParse(txt_Desh_glaz.Text.ToString, Sqr_dg_)
                    Decimal.TryParse(txt_Desh_aero.Text.ToString, Sqr_da_)
                    Decimal.TryParse(txt_Desh_kosmo.Text.ToString, Sqr_dk_)

                    ' The parameters are added once. Check, the UPDATE WHERE clause and the INSERT
                    ' VALUES all take the key from the same three ? positions.
                    n_ДобавитьПараметры(cmd)
                    cmd.CommandText = Check
                    ' Запись есть — обновляем, нет — добавляем
                    Dim cntRec As Integer = cmd.ExecuteScalar
                    If cntRec > 0 Then
                        ' Площади подставляются в текст запроса с точкой вместо запятой
                        cmd.CommandText = String.Format(SQLUpdate, codeSub, cmb_Лесничество.SelectedValue, txt_LesUc.Text, Replace(Sqr_r1_, ",", "."), Replace(Sqr_r2_, ",", "."), Replace(Sqr_r3_, ",", "."), Replace(Sqr_g_, ",", "."), Replace(Sqr_gi_, ",", "."), Replace(Sqr_dg_, ",", "."), Replace(Sqr_da_, ",", "."), Replace(Sqr_dk_, ",", "."), Replace(Sqr_act_, ",", "."))
                    Else
                        ' Here {0} to {2} do not appear in the text. The first three values come
                        ' from the ? parameters, and only {3} to {11} are filled with areas whose
                        ' comma is turned into a point.
                        cmd.CommandText = String.Format(SQLInsert, codeSub, cmb_Лесничество.SelectedValue, txt_LesUc.Text, Replace(Sqr_r1_, ",", "."), Replace(Sqr_r2_, ",", "."), Replace(Sqr_r3_, ",", "."), Replace(Sqr_g_, ",", "."), Replace(Sqr_gi_, ",", "."), Replace(Sqr_dg_, ",", "."), Replace(Sqr_da_, ",", "."), Replace(Sqr_dk_, ",", "."), Replace(Sqr_act_, ",", "."))
                    End If
                    cmd.ExecuteNonQuery()
                    tr.Commit()
                Catch ex As Exception
                    ' Rolling back and returning inside Using still disposes the connection.
                    tr.Rollback()
                    Return "Ошибка при обновлении данных: " & vbCrLf & ex.Message.ToString
                Finally
                End Try

            End Using
            Return ""
        Catch ex As Exception
            ' Catches failures outside the transaction, such as opening the connection, and
            ' returns the message.
            Return ex.Message.ToString
        End Try
    End Function

#End Region
    ''' <summary>
    ''' Close raises Closed, which shows frmTaxation again.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub frmВводТаксации_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        frmTaxation.Show()
    End Sub

    ''' <summary>
    ''' Allows only digits, comma (44), Enter (13) and Backspace (8). It then measures the
    ''' fractional part of the text before the key is added: "3,1234" gives x = 0,1234, and Trim(x)
    ''' has length 6. From that point every key except Backspace is blocked.
    ''' </summary>
    Private Sub txt_Category_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_Glaz.KeyPress, txt_GlazIz.KeyPress, txt_Act.KeyPress, txt_Desh_kosmo.KeyPress, txt_Desh_aero.KeyPress, txt_Desh_glaz.KeyPress, txt_Category3.KeyPress, txt_Category2.KeyPress, txt_Category1.KeyPress, txt_Category.KeyPress
        ' Только цифры, запятая, Enter и Backspace
        If (Asc(e.KeyChar) <> 44) AndAlso (Asc(e.KeyChar) <> 13) AndAlso (Asc(e.KeyChar) <> 8) AndAlso Not IsNumeric(e.KeyChar) Then
            e.Handled = True
        End If
        Dim x As Decimal = 0
        If sender.Text <> "" AndAlso IsNumeric(sender.Text) Then
            x = CDec(sender.Text) - Int(CDec(sender.Text))
        End If
        ' Не более четырёх знаков после запятой
        If Len(Trim(x)) >= 6 And e.KeyChar <> "{DEL}" And (Len(Trim(x)) >= 6 And e.KeyChar <> vbBack) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Enter, Down and Right move focus to the next tab stop and wrap from the last control back to
    ''' the first.
    ''' </summary>
    Private Sub txt_Category1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_Desh_kosmo.KeyDown, txt_Desh_aero.KeyDown, txt_Desh_glaz.KeyDown, txt_Act.KeyDown, txt_GlazIz.KeyDown, txt_Glaz.KeyDown, txt_Category3.KeyDown, txt_Category2.KeyDown, txt_Category1.KeyDown, btn_Save.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Right Then
            ' Переход к следующему полю
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub

End Class
