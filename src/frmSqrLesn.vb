Imports System.Data.OleDb

Public Class frmSqrLesn

    ''' <summary>
    ''' SqrS1 and SqrS2 hold the two areas of the selected forestry: the first comes from ПлощадьЛУ
    ''' and the second from ПлощадьНеЛУ. n_modeS and the combo-change handler fill them with
    ''' Decimal.TryParse, which sets a field to 0 when the stored value is null or not a number. The
    ''' form then copies them into the two text boxes.
    ''' </summary>
    Public SqrS1 As Decimal = 0
    Public SqrS2 As Decimal = 0

    'Режим формы ввода/редактирования: new - создание новой записи, edit - редактирование
    Private modeS_ As String = ""
    ''' <summary>
    ''' Load overwrites modeS_ with the result of n_modeS, so a value set through this property
    ''' before the form loads does not survive.
    ''' </summary>
    Property modeS() As String
        Get
            Return modeS_
        End Get
        Set(ByVal value As String)
            modeS_ = value
        End Set
    End Property

    ''' <summary>
    ''' The combo must be filled before n_modeS runs, because n_modeS reads its SelectedValue.
    ''' n_modeS picks the mode and loads the stored areas before they are copied into the boxes. On
    ''' any exception the form is disposed, the error is shown and the main form is shown again.
    ''' </summary>
    Private Sub frmSqrLesn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'Обновное поле признака субЛесн - не основное (если null то основное)
            m_ОбновлениеСписковСубЛесн(Me.cmb_Лесничество, "")

            ' Режим формы и площади выбранного лесничества
            modeS_ = Me.n_modeS()
            ' Any mode other than "new", including an empty one, gets the editing caption.
            Me.Text = appProject & Version & " - " & IIf(modeS_ = "new", "Ввод площади", "Редактирование площади")
            Me.lblCaption.Text = IIf(modeS_ = "new", "Ввод площади", "Редактирование площади")

            ' The Decimal is turned into text using the current culture, so 12.5 shows as "12,5"
            ' when the decimal separator is a comma.
            Me.txtbox_Sqr_1.Text = SqrS1
            Me.txtbox_Sqr_2.Text = SqrS2

        Catch ex As Exception
            Me.Dispose()
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибка")
            frmГлавная.Show()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the area row for the current subject code and the selected forestry. If there is no
    ''' row it returns "new" and leaves the fields unchanged. Otherwise it loads the first row into
    ''' SqrS1 and SqrS2 and returns "edit".
    ''' </summary>
    Private Function n_modeS() As String
        Dim sqlSelect As String = ""

        sqlSelect = "SELECT Данные_18ГЛР_1_ПлощадьЛесн.ПлощадьЛУ, Данные_18ГЛР_1_ПлощадьЛесн.ПлощадьНеЛУ " &
                    "FROM Данные_18ГЛР_1_ПлощадьЛесн " &
                    "WHERE (((Данные_18ГЛР_1_ПлощадьЛесн.КодСубъектаРФ)=?) AND " &
                            "((Данные_18ГЛР_1_ПлощадьЛесн.КодЛесничества)=?));"

        Using cnB As New OleDbConnection(String.Format(strConnBD, strBD))

            cnB.Open()

            Using adapter As New OleDbDataAdapter(sqlSelect, cnB)
                ' OleDb binds parameters by position, so the order of these calls must match the
                ' order of the ? markers; the names are ignored.
                adapter.SelectCommand.Parameters.AddWithValue("КодСубъектаРФ", codeSub)
                ' Convert.ToString turns a missing selection (Nothing) into an empty string, so
                ' the query then matches only an empty forestry code.
                adapter.SelectCommand.Parameters.AddWithValue("КодЛесничества", Convert.ToString(Me.cmb_Лесничество.SelectedValue()))
                Dim dt As New DataTable("ПлощадьЛесничества")
                adapter.Fill(dt)

                ' If several rows match, only the first is used.
                If dt.Rows.Count = 0 Then Return "new"
                Decimal.TryParse(dt.Rows(0).Item(0).ToString, SqrS1)
                Decimal.TryParse(dt.Rows(0).Item(1).ToString, SqrS2)
                Return "edit"
            End Using

        End Using

    End Function

#Region "Ввод и сохранение площадей"

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Every way of closing the form passes through here, including the close after a successful
    ''' save, so the main form is always shown again.
    ''' </summary>
    Private Sub frmSqrLesn_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        frmSqr_ = Nothing
        frmГлавная.Show()
    End Sub

    ''' <summary>
    ''' Both boxes share this handler. It lets through digits, comma (44), Enter (13) and Backspace
    ''' (8). Every other key is swallowed.
    ''' </summary>
    Private Sub txtbox_Sqr_1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtbox_Sqr_1.KeyPress, txtbox_Sqr_2.KeyPress
        'Only math characters
        If (Asc(e.KeyChar) <> 44 AndAlso Asc(e.KeyChar) <> 13 AndAlso Asc(e.KeyChar) <> 8 AndAlso Not IsNumeric(e.KeyChar)) Then
            e.Handled = True
        End If
        'And only one decimal
        Dim flo As Decimal = 0
        If (sender.Text <> "") AndAlso IsNumeric(sender.Text) Then
            ' Takes the fractional part of the current text. With a comma culture, "12,3456" gives
            ' 0,3456, whose text "0,3456" is 6 characters long. That length blocks every further
            ' key except Backspace. "12,345" gives "0,345", which is 5 characters, so typing may
            ' continue.
            flo = CDec(sender.Text) - Int(CDec(sender.Text))
        End If
        ' Не более четырёх знаков после запятой
        If Len(Trim(CStr(flo))) >= 6 And e.KeyChar <> "{DEL}" And (Len(Trim(CStr(flo))) >= 6 And e.KeyChar <> vbBack) Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' m_Save returns an empty string on success. The form closes only then; otherwise it stays
    ''' open with the entered values and shows the message.
    ''' </summary>
    Private Sub btn_Save_Click(sender As Object, e As EventArgs) Handles btn_Save.Click
        Dim sErr As String = Me.m_Save()
        If sErr = "" Then
            Me.Close()
        Else
            MsgBox("В введенных данных ошибка: " & sErr & vbCrLf & vbCrLf & "Невозможно сохранить объект лесоустройства!", MsgBoxStyle.Exclamation, "Ошибка")
        End If
    End Sub

    ''' <summary>
    ''' Uses one command for the count and then for either UPDATE or INSERT. The same two parameters
    ''' serve all three statements, because each statement has its ? markers in the same order:
    ''' subject, then forestry. The areas are written into the SQL text itself.
    ''' </summary>
    Private Function m_Save() As String
        Dim sWhere As String = "WHERE КодСубъектаРФ=? AND КодЛесничества=?  "
        Dim sqlInsert As String = "INSERT INTO Данные_18ГЛР_1_ПлощадьЛесн " &
                                    "(КодСубъектаРФ, КодЛесничества, ПлощадьЛУ, ПлощадьНеЛУ) " &
                                    "VALUES(?, ?, {0}, {1})"
        Dim sqlUpdate As String = "UPDATE Данные_18ГЛР_1_ПлощадьЛесн " &
                                    "SET ПлощадьЛУ={0}, ПлощадьНеЛУ={1} " & sWhere
        Dim sqlSelect As String = "SELECT Count(*) " &
                                    "FROM Данные_18ГЛР_1_ПлощадьЛесн " & sWhere
        Try
            If txtbox_Sqr_1.Text.ToString = "" Or txtbox_Sqr_2.Text.ToString = "" Then
                Return "Не введена площадь!"
            End If

            Using cnB As New OleDbConnection(String.Format(strConnBD, strBD))  'Открываем Соединение
                cnB.Open()
                ' The count and the write run in one transaction, so a failure in either is rolled
                ' back.
                Dim tran As OleDbTransaction = cnB.BeginTransaction(System.Data.IsolationLevel.ReadCommitted)
                Dim oleCmd As New OleDbCommand
                oleCmd.Connection = cnB
                oleCmd.Transaction = tran
                ' Параметры в порядке знаков ?: субъект, лесничество
                oleCmd.Parameters.AddWithValue("КодСубъектаРФ", codeSub)
                oleCmd.Parameters.AddWithValue("КодЛесничества", Convert.ToString(Me.cmb_Лесничество.SelectedValue))
                Try
                    oleCmd.CommandText = sqlSelect
                    Dim cntRec As Integer = oleCmd.ExecuteScalar

                    ' An existing row is updated; otherwise a new row is inserted. Each area is
                    ' rounded to 4 places and its comma is replaced with a dot for the SQL
                    ' literal. For example, "12,34567" becomes 12,3457 and then "12.3457". Text
                    ' that CDec cannot convert throws, which leads to the rollback below.
                    If cntRec > 0 Then
                        ' Площади с точностью до 4 знаков, разделитель — точка
                        oleCmd.CommandText = String.Format(sqlUpdate,
                                                            Replace(Math.Round(CDec(txtbox_Sqr_1.Text.ToString), 4), ",", "."),
                                                            Replace(Math.Round(CDec(txtbox_Sqr_2.Text.ToString), 4), ",", "."))
                    Else
                        oleCmd.CommandText = String.Format(sqlInsert,
                                                            Replace(Math.Round(CDec(txtbox_Sqr_1.Text.ToString), 4), ",", "."),
                                                            Replace(Math.Round(CDec(txtbox_Sqr_2.Text.ToString), 4), ",", "."))
                    End If

                    oleCmd.ExecuteNonQuery()
                    tran.Commit()

                Catch ex As Exception
                    tran.Rollback()
                    Return "Ошибка при обновлении данных: " & vbCrLf & ex.Message.ToString
                Finally
                End Try
            End Using

            ' Reached only after the commit; the empty string tells btn_Save_Click that the save
            ' succeeded.
            Return ""

        Catch ex As Exception
            ' Catches failures outside the transaction, such as opening the connection or starting
            ' the transaction.
            Return ex.Message.ToString
        End Try
    End Function

    ''' <summary>
    ''' Reloads the stored areas whenever another forestry is chosen.
    ''' </summary>
    Private Sub cmb_Лесничество_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Лесничество.SelectedIndexChanged

        Dim sWhere As String = "WHERE КодСубъектаРФ=? AND КодЛесничества=?  "
        Dim sqlSelect As String = "SELECT Данные_18ГЛР_1_ПлощадьЛесн.ПлощадьЛУ, " &
                                   "Данные_18ГЛР_1_ПлощадьЛесн.ПлощадьНеЛУ, " &
                                   "Данные_18ГЛР_1_ПлощадьЛесн.КодСубъектаРФ, " &
                                   "Данные_18ГЛР_1_ПлощадьЛесн.КодЛесничества " &
                                   "FROM Данные_18ГЛР_1_ПлощадьЛесн " & sWhere
        Dim sqlCount As String = "SELECT Count(*) FROM Данные_18ГЛР_1_ПлощадьЛесн " & sWhere

        Dim Лесничество As String = ""

        ' Takes the code from the second column of the selected item. The code "00" is sent to the
        ' query as an empty string.
        If Me.cmb_Лесничество.SelectedItem(1).ToString <> "00" Then
            Лесничество = Me.cmb_Лесничество.SelectedItem(1).ToString
        End If

        Using cnB As New OleDbConnection(String.Format(strConnBD, strBD))  'Открываем Соединение
            cnB.Open()
            Dim oleCmd As New OleDbCommand
            oleCmd.Connection = cnB
            Try
                ' Resetting to 0 first means a forestry with no row shows 0 instead of the
                ' previous forestry's areas.
                SqrS1 = 0
                SqrS2 = 0

                oleCmd.Parameters.AddWithValue("КодСубъектаРФ", Параметры.codeSub)
                oleCmd.Parameters.AddWithValue("КодЛесничества", Лесничество)
                oleCmd.CommandText = sqlCount
                Dim cntRec As Integer = oleCmd.ExecuteScalar

                If cntRec > 0 Then
                    'Создание курсора
                    oleCmd.CommandText = sqlSelect

                    Dim r As OleDbDataReader = oleCmd.ExecuteReader()
                    If r.HasRows Then
                        ' When several rows match, each read overwrites the fields, so the last
                        ' row's values remain.
                        While (r.Read())
                            Decimal.TryParse(r(0).ToString, SqrS1)
                            Decimal.TryParse(r(1).ToString, SqrS2)
                        End While
                    End If

                End If

                ' Setting Text raises TextChanged, which recalculates the total in txtbox_Sqr.
                Me.txtbox_Sqr_1.Text = SqrS1
                Me.txtbox_Sqr_2.Text = SqrS2

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибка")
            Finally
                cnB.Close()
            End Try
        End Using

    End Sub

    ''' <summary>
    ''' Recalculates the total area in txtbox_Sqr from both boxes on every edit to either one. A box
    ''' whose text is not numeric counts as 0, so "10,5" and an empty box give a total of 10,5.
    ''' </summary>
    Private Sub txtbox_Sqr_1_TextChanged(sender As Object, e As EventArgs) Handles txtbox_Sqr_1.TextChanged, txtbox_Sqr_2.TextChanged
        Dim Sqr_1 As Decimal = 0
        Dim Sqr_2 As Decimal = 0

        ' Общая площадь лесничества — сумма двух площадей
        If IsNumeric(Me.txtbox_Sqr_1.Text.ToString) AndAlso CDec(Me.txtbox_Sqr_1.Text.ToString) <> "0" Then
            Decimal.TryParse(Me.txtbox_Sqr_1.Text.ToString, Sqr_1)
        End If

        If IsNumeric(Me.txtbox_Sqr_2.Text.ToString) AndAlso CDec(Me.txtbox_Sqr_2.Text.ToString) <> "0" Then
            Decimal.TryParse(Me.txtbox_Sqr_2.Text.ToString, Sqr_2)
        End If

        Me.txtbox_Sqr.Text = Sqr_1 + Sqr_2
    End Sub

#End Region

End Class
