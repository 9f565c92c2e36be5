Imports System.Data.OleDb
Public Class frmВводАукцион

    ''' <summary>
    ''' Set by frmАукционы before the form is shown. In "edit" mode aukNum and aukDate hold the old
    ''' key of the record being changed, and aukLes holds its forestry code. In "new" mode, Load
    ''' replaces aukLes with the configured code.
    ''' </summary>
    Public aukNum As String = "", aukDate As String = "", aukLes As String = ""
    Public parent_ As frmАукционы
    ''' <summary>
    ''' Expected values are "new" or "edit". With any other value, m_Save runs the duplicate check
    ''' and then returns "Ошибка!" without writing anything.
    ''' </summary>
    Private mode_ As String = ""

    Public Property mode() As String
        Get
            Return mode_
        End Get
        Set(ByVal value As String)
            mode_ = value
        End Set
    End Property

    Private Sub frmВводАукцион_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Заголовки
        Me.Text = Параметры.appProject & Параметры.Version & " - " & IIf(mode_ = "new", "Ввод аукциона", "Редактирование аукциона")
        ' Load reads mode_, so the caller must set mode before the form is shown.
        lblCaption.Text = IIf(mode_ = "new", "Ввод аукциона", "Редактирование аукциона")

        If mode_ = "edit" Then
            ' aukDate - строка даты в формате текущей культуры
            datepicker_Auk.Value = aukDate
            txtbox_Auk.Text = aukNum
        Else
            ' Новый аукцион - лесничество из настроек; при изменении aukLes задаёт frmАукционы
            aukLes = Параметры.codeLes
        End If

        'Дата: с 1 декабря прошлого года по 31 декабря отчётного года (в текущем году - по сегодня)
        datepicker_Auk.MinDate = New Date(CInt(Параметры.codeYear - 1), 12, 1)
        ' codeYear is compared as text with the current year. For a reporting year Y other than
        ' the current one, the allowed range is 1 December of Y-1 to 31 December of Y. For the
        ' current year, the upper bound is the present moment.
        datepicker_Auk.MaxDate = IIf(Параметры.codeYear <> Year(Now).ToString, New Date(CInt(Параметры.codeYear), 12, 31), Now)
    End Sub

    Private Sub btn_Save_Click(sender As Object, e As EventArgs) Handles btn_Save.Click
        ' m_Save signals success with an empty string and failure with a message, so the form
        ' closes only when nothing went wrong.
        Dim strErr As String = m_Save()

        If strErr = "" Then
            Me.Close()
        Else
            MsgBox("В введенных данных ошибка: " & strErr & vbNewLine & vbNewLine & "Невозможно сохранить аукцион!", MsgBoxStyle.Exclamation, "Ошибка")
        End If
    End Sub

    Private Function m_Save() As String

        ' The WHERE template is shared by the SELECT and UPDATE commands. Placeholders {0}-{2} are
        ' inserted as quoted text. {3} takes the date literal from convertDate without quotes. The
        ' auction number is bound as a positional ? parameter.
        Dim strWhere As String = "WHERE " & _
           "Год='{0}'" & _
           " AND КодСубъектаРФ='{1}'" & _
           " AND КодЛесничества='{2}'" & _
           " AND Аукцион_Дата={3}" & _
           " AND Аукцион_Номер=?"

        ' The lot list starts as an empty string for a new auction.
        Dim strInsert As String = "INSERT INTO Аукционы(Год, КодСубъектаРФ, КодЛесничества, Аукцион_Дата, Аукцион_Номер, ПереченьЛотов) " & _
            "VALUES('{0}', '{1}', '{2}', {3}, ?, '')"

        ' {0}-{3} - ключ изменяемой записи (старая дата), {4} - новая дата; параметры ?: новый номер, затем старый
        Dim strUpdate As String = "UPDATE Аукционы SET Аукцион_Дата={4}, Аукцион_Номер=? " & strWhere

        ' This counts rows matching the entered key, so a positive count blocks the save.
        Dim strSelect As String = "SELECT Count(*) FROM Аукционы " & strWhere

        Try
            'Контролируем ввод
            If txtbox_Auk.Text.ToString = "" Then
                Return "Не введен номер!"
            ElseIf txtbox_Auk.Text(0) = "/" Then
                Return "Номер не может начинаться с косой черты!"
            ElseIf IsNothing(datepicker_Auk.Value) Or datepicker_Auk.Value.ToString = "" Then
                Return "Не выбрана дата!"
            ElseIf Date.Compare(datepicker_Auk.Value, Now) > 0 Then
                Return "Введённая дата проведения аукциона больше текущей даты!"
            End If

            Using oleConnection As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
                oleConnection.Open()
                ' The duplicate check and the INSERT or UPDATE run in one transaction. Any
                ' exception in the inner block rolls both back.
                Dim oleTransaction As OleDbTransaction = oleConnection.BeginTransaction(IsolationLevel.ReadCommitted)

                Dim oleQuery As New OleDbCommand
                oleQuery.Connection = oleConnection
                oleQuery.Transaction = oleTransaction

                Try
                    'Проверка существования записи
                    oleQuery.CommandText = String.Format(strSelect, Параметры.codeYear, Параметры.codeSub, aukLes, _
                    m_Functions.convertDate(datepicker_Auk.Value.ToString))
                    oleQuery.Parameters.Clear()
                    ' OleDb binds ? markers by position, not by name, so the parameter order must
                    ' match the marker order.
                    oleQuery.Parameters.AddWithValue("@Номер", txtbox_Auk.Text.ToString)

                    ' Count(*) comes back as an Object and is converted to Integer here.
                    Dim vals As Integer = oleQuery.ExecuteScalar()
                    If vals > 0 Then
                        Return "Такая запись уже существует!"
                    End If

                    'Команда на выполнение
                    If mode = "new" Then 'Добавление новой записи
                        oleQuery.CommandText = String.Format(strInsert, Параметры.codeYear, Параметры.codeSub, aukLes, _
                            m_Functions.convertDate(datepicker_Auk.Value.ToString))
                        oleQuery.Parameters.Clear()
                        oleQuery.Parameters.AddWithValue("@Номер", txtbox_Auk.Text.ToString)

                    ElseIf mode = "edit" Then 'Изменение существующей записи
                        ' Placeholders {0}-{3} select the old record using the old date aukDate.
                        ' Placeholder {4} writes the new date from the picker.
                        oleQuery.CommandText = String.Format(strUpdate, Параметры.codeYear, Параметры.codeSub, aukLes, _
                            m_Functions.convertDate(aukDate), _
                            m_Functions.convertDate(datepicker_Auk.Value.ToString))
                        oleQuery.Parameters.Clear()
                        ' The new number must be added first because its ? comes first, in the SET
                        ' clause. The old number binds to the ? in the WHERE clause.
                        oleQuery.Parameters.AddWithValue("@НовыйНомер", txtbox_Auk.Text.ToString)
                        ' Старый номер - ключ изменяемой записи
                        oleQuery.Parameters.AddWithValue("@Номер", aukNum)
                    Else
                        Return "Ошибка!"
                    End If

                    oleQuery.ExecuteNonQuery()
                    ' The commit happens before the parent reloads, so the reload sees the saved
                    ' row.
                    oleTransaction.Commit()

                    ' Обновить список и встать на сохранённый аукцион
                    parent_.m_ДаннВТаблицу()
                    ' The list is reloaded first, then searched for the saved auction. The date is
                    ' passed as its short date text plus " 0:00:00", together with the number and
                    ' forestry code.
                    parent_.m_найтиИндекс(txtbox_Auk.Text.ToString, datepicker_Auk.Value.ToShortDateString & " 0:00:00", aukLes)
                Catch ex As Exception
                    oleTransaction.Rollback()
                    Return "Ошибка при обновлении данных: " & vbNewLine & ex.Message.ToString
                End Try
            End Using
            ' Пустая строка - сохранено без ошибок
            Return ""
        Catch ex As Exception
            ' The outer catch covers validation and opening the connection. It returns the bare
            ' exception message as the error text.
            Return ex.Message.ToString
        End Try
    End Function

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub txtbox_Auk_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtbox_Auk.KeyPress

        ' Косая черта допускается, но не первым символом
        If sender.Text <> "" AndAlso Asc(e.KeyChar) = 47 Then
            Exit Sub
        End If

        ' Остальное - только цифры, Enter и Backspace
        If Not Asc(e.KeyChar) = Keys.Enter AndAlso Not Asc(e.KeyChar) = Keys.Back AndAlso Not IsNumeric(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtbox_Auk_Leave(sender As Object, e As EventArgs) Handles txtbox_Auk.Leave
        If Not Trim(sender.Text) = String.Empty Then
            ' Numbers longer than 6 characters trigger a warning, and focus returns to the box so
            ' the user can correct it.
            If sender.Text.ToString.Length > 6 Then
                MsgBox("Номер аукциона не должен быть больше 6 символов!", MsgBoxStyle.Exclamation, "Ошибка ввода")
                sender.Focus()
            End If
        End If
    End Sub

End Class
