Imports System.Data.OleDb

Partial Public Class frmОбъектЛУ
  Public parent1_ As frmTaxation

  Private modeЛУ_ As String = ""
  ''' <summary>
  ''' LesUc, Dat_1, Dat_2 and cdЛесничества must be set by the caller before Show when modeЛУ is
  ''' "edit".
  ''' </summary>
  Public LesUc As String
  Public UcLes As String
  Public PrUcLes As Boolean
  Public Dat_1 As String
  Public Dat_2 As String
  Public cdЛесничества As String
  Public cdUhLesn As String

  Public Property modeЛУ() As String
    Get
      Return modeЛУ_
    End Get
    Set(ByVal value As String)
      modeЛУ_ = value
    End Set
  End Property


  ''' <summary>
  ''' The frmTaxation default instance is hidden while this form is open and shown again when it
  ''' closes.
  ''' </summary>
  Private Sub frmОбъектЛУ_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
    frmTaxation.Hide()
    Me.Cursor = Cursors.WaitCursor

    Try
      ' текст в строке заголовка формы
      Me.Text = Параметры.appProject + Параметры.Version + " - Объекты лесоустройства"

      'заполнение выпадающего списка лесничеств
      m_ОбновлениеСписковСубЛесн(cmb_Лесничество, "")
      ''ограничения на выбор даты
      datepicker_1.MinDate = New Date(1950, 12, 1)
      ' If codeYear is not the current year, the limit is 31 December of codeYear; otherwise it is
      ' today. IIf evaluates both branches, so an empty or non-numeric codeYear always throws here
      ' and the form is disposed.
      datepicker_1.MaxDate = IIf(Параметры.codeYear <> Year(Now).ToString, New Date(CInt(Параметры.codeYear), 12, 31), Now)
      ''
      datepicker_2.MinDate = New Date(1950, 12, 1)
      datepicker_2.MaxDate = IIf(Параметры.codeYear <> Year(Now).ToString, New Date(CInt(Параметры.codeYear), 12, 31), Now)

      ''вставка значений при редактировании
      If modeЛУ_ = "edit" Then
        ' In edit mode the forestry and participant form the record key, so both are locked.
        cmb_Лесничество.SelectedValue = cdЛесничества
        ' ключ записи при редактировании не меняется
        cmb_Лесничество.Enabled = False
        txt_LesUc.Text = LesUc
        txt_LesUc.Enabled = False
        ' The strings are converted to dates implicitly. A value that does not parse, or that
        ' falls outside MinDate and MaxDate, throws.
        datepicker_1.Value = Dat_1
        datepicker_2.Value = Dat_2
        ''разрешение на ввод Учлеса при добавлении новой записи
      ElseIf modeЛУ_ = "new" Then
        txt_LesUc.Enabled = True
      End If

    Catch ex As Exception
      ' The form is disposed before the message, and frmTaxation is shown again.
      Me.Dispose()
      MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибка")
      frmTaxation.Show()
    Finally
      Me.Cursor = Cursors.Default   'обычный курсор
    End Try
  End Sub


  Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
    Me.Close()
  End Sub


  Private Sub btn_Save_Click(sender As System.Object, e As System.EventArgs) Handles btn_Save.Click
    m_Save()
  End Sub


  Private Sub cmb_Лесничество_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmb_Лесничество.SelectedIndexChanged
  End Sub

  Private Sub frmОбъектЛУ_Closed(sender As System.Object, e As System.EventArgs) Handles Me.Closed
    ' Runs however the form closes, including after a successful save.
    frmTaxation.Show()
  End Sub


  ''' <summary>
  ''' Returns "" on success, "ПередумалПересохранять" when the user cancels the overwrite, or the
  ''' error text otherwise.
  ''' </summary>
  Private Function m_Save() As String
    '(подготовка SQL запросов) Обновление - ОбъектыЛУ
    Dim crtWhere As String = "WHERE КодСубъектаРФ='{0}' AND КодЛесничества='{1}'  AND ЛеснойУчасток=?"
    ' Only {0}, {1}, {3} and {4} are used. The {4} date from dateConvert is inserted without
    ' quotes.
    Dim sqlInsrt As String = "INSERT INTO Данные_18ГЛР_2_ОбъектыЛУ (КодСубъектаРФ, КодЛесничества, ЛеснойУчасток, ГодТаксации, ДатаДокументации) VALUES('{0}', '{1}', ?, '{3}', {4})"
    Dim sqlUpdt As String = "UPDATE Данные_18ГЛР_2_ОбъектыЛУ SET  ГодТаксации='{3}', ДатаДокументации={4} " + crtWhere
    Dim sqlCount As String = "SELECT Count(*) FROM Данные_18ГЛР_2_ОбъектыЛУ " + crtWhere

    Try
      '''''проверки
      'проверка на заполнение поля учлес
      If txt_LesUc.Text.ToString = "" Then
        MsgBox("Поле ""участковое лесничество/ лесной участок"" не может быть пустым!!!")
        Return "Поле ""участковое лесничество/ лесной участок"" не может быть пустым!!!"
      End If

      'проверка: год документации не раньше года лесоустройства
      If Year(datepicker_1.Value) > Year(datepicker_2.Value) Then
        MsgBox("Год введения в действие материалов лесоустройства не должен быть меньше года проведения лесоустройства!!!")
        Return "Год введения в действие материалов лесоустройства не должен быть меньше года проведения лесоустройства!!!"
      End If

      '''''проверки прошли. Пробуем сохранять
      Using conn As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
        conn.Open()
        ' The count and the write run in one transaction, committed or rolled back below.
        Dim tran As OleDbTransaction = conn.BeginTransaction(IsolationLevel.ReadCommitted)
        Dim cmd As New OleDbCommand
        cmd.Connection = conn
        cmd.Transaction = tran
        ' лесной участок — параметр ? во всех трёх запросах
        cmd.Parameters.AddWithValue("ЛеснойУчасток", txt_LesUc.Text.ToString)

        Try
          ''проверка записи на наличие в БД
          cmd.CommandText = String.Format(sqlCount, Параметры.codeSub, cmb_Лесничество.SelectedValue, txt_LesUc.Text.ToString)
          ' A count above zero means the record exists, so it is updated rather than inserted.
          Dim Rez_Count As Integer = cmd.ExecuteScalar()
          If Rez_Count > 0 Then
            'предупреждаем о перезаписи, если передумал то выходим
            If MessageBox.Show("Вы уверены, что хотите внести изменения в данные?", "Изменения", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
              ' Nothing is executed or committed before this return.
              Return "ПередумалПересохранять"
            End If
            'форминуем запрос для перезаписи
            cmd.CommandText = String.Format(sqlUpdt, Параметры.codeSub, cmb_Лесничество.SelectedValue, txt_LesUc.Text.ToString, Year(datepicker_1.Value), dateConvert(datepicker_2.Value))
          Else
            'форминуем запрос для записи
            cmd.CommandText = String.Format(sqlInsrt, Параметры.codeSub, cmb_Лесничество.SelectedValue, txt_LesUc.Text.ToString, Year(datepicker_1.Value), dateConvert(datepicker_2.Value))
          End If
          'требуем сохранения

          cmd.ExecuteNonQuery()
          ' After the commit the parent table is reloaded and this form closes.
          tran.Commit()

          ' обновляем данные на форме и закрываем её
          frmTaxation.m_ДаннВТаблицу()
          Me.Close()

        Catch ex As Exception
          ' Undoes the statement. The error text is returned and the form stays open.
          tran.Rollback()
          MsgBox("Ошибка при обновлении данных: " & vbCrLf & ex.Message.ToString, MsgBoxStyle.Exclamation, "Ошибка")
          Return "Ошибка при обновлении данных: " & vbCrLf & ex.Message.ToString
        Finally
        End Try
      End Using
      ' Also reached after Close on the success path.
      Return ""

    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибка")
      Return ex.Message.ToString
    End Try
  End Function

End Class
