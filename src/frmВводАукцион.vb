Imports System.Data.Odbc
Imports System.Data.OleDb
Public Class frmВводАукцион

    Public aukNum As String = "", aukDate As String = "", aukLes As String = ""
    Public parent_ As frmАукционы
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
        lblCaption.Text = IIf(mode_ = "new", "Ввод аукциона", "Редактирование аукциона")

        If mode_ = "edit" Then
            ' aukDate is converted implicitly, so it must be a date string readable in the current
            ' culture.
            datepicker_Auk.Value = aukDate
            txtbox_Auk.Text = aukNum
        Else
            ' A new record takes the office code from the settings. In edit mode the caller must
            ' set aukLes.
            aukLes = Параметры.codeLes
        End If

        'Вводится в рамках отчетного года + прошлый год
        datepicker_Auk.MinDate = New Date(CInt(Параметры.codeYear - 1), 12, 1)
        ' The date range is 1 December of the previous year up to today for the current year, or
        ' up to 31 December for a past year. For example, a reporting year of 2023 viewed in 2025
        ' allows 01.12.2022 to 31.12.2023.
        datepicker_Auk.MaxDate = IIf(Параметры.codeYear <> Year(Now).ToString, New Date(CInt(Параметры.codeYear), 12, 31), Now)
    End Sub

    Private Sub btn_Save_Click(sender As Object, e As EventArgs) Handles btn_Save.Click
        Dim strErr As String = m_Save()

        If strErr = "" Then
            Me.Close()
        Else
            MsgBox("В введенных данных ошибка: " & strErr & vbNewLine & vbNewLine & "Невозможно сохранить аукцион!", MsgBoxStyle.Exclamation, "Ошибка")
        End If
    End Sub

    Private Function m_Save() As String

        Dim strWhere As String = "WHERE " & _
           "Год='{0}'" & _
           " AND КодСубъектаРФ='{1}'" & _
           " AND КодЛесничества='{2}'" & _
           " AND Аукцион_Дата={3}" & _
           " AND Аукцион_Номер=?"

        Dim strInsert As String = "INSERT INTO Аукционы(Год, КодСубъектаРФ, КодЛесничества, Аукцион_Дата, Аукцион_Номер, ПереченьЛотов) " & _
            "VALUES('{0}', '{1}', '{2}', {3}, ?, '')"

        ' Placeholders {0}-{3} in the WHERE part take the old date, and {4} takes the new one. The
        ' ? marks are matched by position, so the SET number must be added before the WHERE
        ' number.
        Dim strUpdate As String = "UPDATE Аукционы SET Аукцион_Дата={4}, Аукцион_Номер=? " & strWhere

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
                Dim oleTransaction As OleDbTransaction = oleConnection.BeginTransaction(IsolationLevel.ReadCommitted)

                Dim oleQuery As New OleDbCommand
                oleQuery.Connection = oleConnection
                oleQuery.Transaction = oleTransaction

                Try
                    'Проверка существования записи
                    oleQuery.CommandText = String.Format(strSelect, Параметры.codeYear, Параметры.codeSub, aukLes, _
                    m_Functions.convertDate(datepicker_Auk.Value.ToString))
                    ' The command is reused, so parameters are cleared before each statement to
                    ' keep the positional ? marks in step.
                    oleQuery.Parameters.Clear()
                    oleQuery.Parameters.AddWithValue("@Номер", txtbox_Auk.Text.ToString)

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
                        oleQuery.CommandText = String.Format(strUpdate, Параметры.codeYear, Параметры.codeSub, aukLes, _
                            m_Functions.convertDate(aukDate), _
                            m_Functions.convertDate(datepicker_Auk.Value.ToString))
                        oleQuery.Parameters.Clear()
                        oleQuery.Parameters.AddWithValue("@НовыйНомер", txtbox_Auk.Text.ToString)
                        ' This is the old number, which locates the row being edited. It must come
                        ' second, after @НовыйНомер.
                        oleQuery.Parameters.AddWithValue("@Номер", aukNum)
                    Else
                        Return "Ошибка!"
                    End If

                    oleQuery.ExecuteNonQuery()
                    oleTransaction.Commit()

                    ' The list is refreshed only after the commit, so it shows the saved row.
                    parent_.m_ДаннВТаблицу()
                    parent_.m_найтиИндекс(txtbox_Auk.Text.ToString, datepicker_Auk.Value.ToShortDateString & " 0:00:00", aukLes)
                Catch ex As Exception
                    oleTransaction.Rollback()
                    Return "Ошибка при обновлении данных: " & vbNewLine & ex.Message.ToString
                End Try
            End Using
            ' An empty string means success, and the click handler then closes the form.
            Return ""
        Catch ex As Exception
            Return ex.Message.ToString
        End Try
    End Function

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub txtbox_Auk_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtbox_Auk.KeyPress

        ' A slash is accepted only after the first character and skips the digit filter below.
        If sender.Text <> "" AndAlso Asc(e.KeyChar) = 47 Then
            Exit Sub
        End If

        ' Only digits, Enter (13) and Backspace (8) get through.
        If Not Asc(e.KeyChar) = Keys.Enter AndAlso Not Asc(e.KeyChar) = Keys.Back AndAlso Not IsNumeric(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtbox_Auk_Leave(sender As Object, e As EventArgs) Handles txtbox_Auk.Leave
        If Not Trim(sender.Text) = String.Empty Then
            ' Blank input is skipped. A number longer than 6 characters sends focus back to the
            ' box.
            If sender.Text.ToString.Length > 6 Then
                MsgBox("Номер аукциона не должен быть больше 6 символов!", MsgBoxStyle.Exclamation, "Ошибка ввода")
                sender.Focus()
            End If
        End If
    End Sub

End Class
