''' <summary>
''' Main window of the program. On start it loads dictionaries, entry settings and coefficients, and
''' it lets the user fix the subject and forestry and the reporting year and period. The chosen
''' codes are kept in the shared variables codeSub, codeLes, codeYear and codePeriod. After saving,
''' clearing, importing or reloading dictionaries, m_ОбновитьНастройки refills the combo lists from
''' them, relabels the two save buttons and enables the panels. Each save button branches on its
''' Tag: 0 stores the selection and any other value clears it. The remaining buttons open work
''' forms, folders and checks, and the report buttons share one handler that dispatches on the
''' sender.
''' </summary>
Public Class frmГлавная
    '  ПРЕДНАЗНАЧЕНИЕ - главная форма: настройка организации и периода, вызов работ программы
    ' ********************************************************************************

    Private Sub frmГлавная_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The title is the project name followed by the version.
        Me.Text = appProject & Version
        lbl_Надпись.Text = strНадписьОбОрганизации
        ' The dictionaries, settings and coefficients are read first. m_ОбновитьНастройки then
        ' fills the lists and reads the codes they set.
        m_ВзятьСловари()
        m_взятьВходНастройки()
        m_ВзятьКоэффициенты()
        m_ОбновитьНастройки()
    End Sub

    ''' <summary>
    ''' Заполняет списки по текущим настройкам, подписывает кнопки и открывает панели.
    ''' </summary>
    Public Sub m_ОбновитьНастройки()
        m_обновитьСпискиСубЛесн(cmbox_Субъект, cmbox_Лесничество)
        m_ОбновитьСписокГод(cmbox_ГодR)
        m_ОбновитьСписокПериод(cmbox_ПериодR)
        ' The names are taken from the combo text after the lists have been refilled, so they
        ' follow the current codes.
        nameSub = cmbox_Субъект.Text
        nameLes = cmbox_Лесничество.Text
        m_кнопкаСохрВход(btn_СохрВход, codeSub)
        ' The period button gets codeYear only when both year and period are set. Otherwise it
        ' gets "".
        m_кнопкаСохрВход(btn_СохрПериод, IIf(codeYear = "" Or codePeriod = "", "", codeYear))
        ' The first flag depends on the subject only. The second needs both year and period.
        m_ДоступнФормы(codeSub <> "", codeYear <> "" And codePeriod <> "")
    End Sub

    Private Sub cmbox_Субъект_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbox_Субъект.SelectionChangeCommitted
        ' Refills the forestry list for the newly chosen subject. It passes a third argument of 1,
        ' which the refresh call omits.
        m_обновитьСпискиСубЛесн(cmbox_Субъект, cmbox_Лесничество, 1)
    End Sub

    Private Sub btn_СохрВход_Click(sender As Object, e As EventArgs) Handles btn_СохрВход.Click
        ' In save mode the subject and forestry codes come from the combo values. If
        ' m_ОчиститьВход(False) returns False, nothing is refreshed.
        If btn_СохрВход.Tag = 0 Then
            codeSub = cmbox_Субъект.SelectedValue.ToString
            codeLes = cmbox_Лесничество.SelectedValue.ToString
            ИзменитьВход(True, codeSub, codeLes)
        ElseIf Not m_ОчиститьВход(False) Then
            Exit Sub
        End If
        m_ОбновитьНастройки()
    End Sub

    Private Sub btn_СохрПериод_Click(sender As Object, e As EventArgs) Handles btn_СохрПериод.Click
        If btn_СохрПериод.Tag = 0 Then
            ИзменитьПериод(cmbox_ГодR.SelectedValue.ToString, cmbox_ПериодR.SelectedValue.ToString)
            ' Year and period are stored, and coefficients are reloaded for the new period before
            ' the refresh.
            codeYear = cmbox_ГодR.SelectedValue.ToString
            codePeriod = cmbox_ПериодR.SelectedValue.ToString
            m_ВзятьКоэффициенты()
        Else
            ' Clearing both codes makes the refresh disable the period-dependent panels.
            codeYear = ""
            codePeriod = ""
        End If
        m_ОбновитьНастройки()
    End Sub

    Private Sub btn_ПлощадьЛесн_Click(sender As Object, e As EventArgs) Handles btn_ПлощадьЛесн.Click
        ' The new form is kept in frmSqr_ while this form is hidden, not closed.
        frmSqr_ = New frmSqrLesn
        Me.Hide()
        frmSqr_.Show()
    End Sub

    Private Sub btn_Аукционы_Click(sender As Object, e As EventArgs) Handles btn_Аукционы.Click
        ' Opens without a dialog, so this form stays visible.
        Dim frm As New frmАукционы
        frm.Show()
    End Sub

    Private Sub btn_ОбъектыЛУ_Click(sender As Object, e As EventArgs) Handles btn_ОбъектыЛУ.Click
        Me.Hide()
        frmTaxation.Show()
    End Sub

    Private Sub btn_Импорт_Click(sender As Object, e As EventArgs) Handles btn_Импорт.Click
        Using frm As New frmИмпорт
            ' A modal dialog that is disposed by Using. Settings are re-read after it closes.
            frm.ShowDialog()
        End Using
        m_ОбновитьНастройки()
    End Sub

    Private Sub btn_ПересФайл_Click(sender As Object, e As EventArgs) Handles btn_ПересФайл.Click
        ' When m_ПроверкаНаДанные returns False, a text file with the message is written instead
        ' of the transfer file.
        If m_ПроверкаНаДанные() Then
            СоздатьПересФайл(cmbox_Субъект.Text, cmbox_Лесничество.Text, cmbox_ПериодR.Text)
        Else
            ' The forestry name is added only when codeLes is not "00".
            WriterTXT(fileEmptyData, String.Format(txtMsgEmptyData, cmbox_Субъект.Text & IIf(codeLes <> "00", ", " & cmbox_Лесничество.Text & " лесничество", ""),
                                                   "за " & cmbox_ПериодR.Text & " " & codeYear & " года"), False)
            MsgBox("Нет данных об объектах лесоустройства." & vbCrLf & "Создан файл " & fileEmptyData, MsgBoxStyle.Information, "Выполнено")
        End If
    End Sub

    Private Sub btn_Контроль_Click(sender As Object, e As EventArgs) Handles btn_Контроль.Click
        Dim res As String = m_ЗаполнитьКонтроль()
        If res <> "" Then MsgBox(res, MsgBoxStyle.Exclamation, "Контроль")
    End Sub

    Private Sub btn_КонтрольАук_Click(sender As Object, e As EventArgs) Handles btn_КонтрольАук.Click
        Dim res As String = m_ЗаполнитьКонтроль_аук()
        If res <> "" Then MsgBox(res, MsgBoxStyle.Exclamation, "Контроль")
    End Sub

    Private Sub btn_Папка_Click(sender As Object, e As EventArgs) Handles btn_ПапкаПересылки.Click, btn_ПапкаЗагрузки.Click, btn_ПапкаДокументы.Click
        ' Passes index 0, 1 or 2, following the button's position in the array. Any non-empty
        ' result is shown as an error.
        Dim res As String = m_OpenFolder(Array.IndexOf({btn_ПапкаПересылки, btn_ПапкаЗагрузки, btn_ПапкаДокументы}, sender))
        If res <> "" Then MsgBox(res, MsgBoxStyle.Exclamation, "Ошибка")
    End Sub

    Private Sub btn_Словари_Click(sender As Object, e As EventArgs) Handles btn_Словари.Click
        ' Updates the dictionaries, re-reads them, then refreshes the lists that depend on them.
        m_ОбновитьСловари()
        m_ВзятьСловари()
        m_ОбновитьНастройки()
    End Sub

    Private Sub btn_ОчисткаБД_Click(sender As Object, e As EventArgs) Handles btn_ОчисткаБД.Click
        If m_ОчиститьВход(True) Then m_ОбновитьНастройки()
    End Sub

    Private Sub btn_ОчиститьДанные_Click(sender As Object, e As EventArgs) Handles btn_ОчиститьДанные.Click
        ' Anything other than OK cancels the deletion.
        If MessageBox.Show("Будут удалены все введённые данные 18-ГЛР (площади лесничеств, объекты лесоустройства и их площади). Продолжить?",
                           "Очистка данных", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) <> DialogResult.OK Then Exit Sub
        Dim res As String = m_ОчиститьВсеДанные()
        ' An empty result means success. Any other text is shown as a warning.
        MsgBox(IIf(res = "", "Данные удалены.", res), IIf(res = "", MsgBoxStyle.Information, MsgBoxStyle.Exclamation), "Очистка данных")
    End Sub

    Private Sub btn_Отчёт_Click(sender As Object, e As EventArgs) Handles btn_Отчёт_суб.Click, btn_Отчёт_суб1.Click, btn_Отчёт_лесн.Click, btn_Отчёт_лесн1.Click, btn_Отчёт_уч_лесн.Click, btn_Отчёт_Раздел_1.Click, btn_Договоры.Click
        ' Select Case True takes the first matching button. btn_Договоры is not listed, so it
        ' falls to the Else branch.
        Select Case True
            Case sender Is btn_Отчёт_суб : L_Отчёт_суб()
            Case sender Is btn_Отчёт_суб1 : L_Отчёт_суб1()
            Case sender Is btn_Отчёт_лесн : L_Отчёт_лесн()
            Case sender Is btn_Отчёт_лесн1 : L_Отчёт_лесн1()
            Case sender Is btn_Отчёт_уч_лесн : L_Отчёт_уч_лесн()
            Case sender Is btn_Отчёт_Раздел_1 : L_Отчёт_Раздел_1()
            Case Else : L_6_ОИП_Свод()
        End Select
    End Sub

End Class
