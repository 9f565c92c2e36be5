''' <summary>Запуск программы и настройки организации и периода (главное окно).</summary>
Public Class НастройкиTests
    <Fact>
    Public Sub Старт_НаНовойБазе_СпискиЗаполнены_ПанелиЗакрыты()
        Init()
        Dim frm = Главная()
        Try
            Assert.True(frm.cmbox_Субъект.Items.Count > 1)
            ' The forestry list is data-bound, so its items are DataRowView rows, and the "(Все)"
            ' entry is found through their НаименованиеЛесничества column.
            Assert.Contains("(Все)", frm.cmbox_Лесничество.Items.Cast(Of DataRowView).Select(Function(r) r("НаименованиеЛесничества").ToString))
            Assert.True(frm.cmbox_ГодR.Items.Count > 1)
            Assert.Equal("Подтвердить", frm.btn_СохрВход.Text)
            Assert.True(frm.cmbox_Субъект.Enabled)
            ' Until the organisation is confirmed, both the period panel and the work panel stay
            ' disabled.
            Assert.False(frm.panel_0_Год.Enabled)
            Assert.False(frm.panel_1_Ведение.Enabled)
            Assert.Equal(appProject & Version, frm.Text)
        Finally
            ЗакрытьГлавную()
        End Try
    End Sub

    <Fact>
    Public Sub Организация_Подтвердить_Период_Перезапуск_Изменить()
        Init()
        Dim frm = Главная()
        Try
            frm.cmbox_Субъект.SelectedValue = "50"
            ' The refresh is called directly so that the forestry list holds subject 50's entries
            ' before "01" is selected on the next line.
            m_обновитьСпискиСубЛесн(frm.cmbox_Субъект, frm.cmbox_Лесничество, 1) ' как при выборе субъекта пользователем
            frm.cmbox_Лесничество.SelectedValue = "01"
            frm.btn_СохрВход.PerformClick()
            ' Sql joins a row's columns with "|". After only the organisation is confirmed, the
            ' year and period columns of с_Вход are still empty.
            Assert.Equal("50|01||", Sql("SELECT * FROM с_Вход;"))
            Assert.Equal("50", codeSub)
            Assert.Equal("01", codeLes)
            Assert.False(frm.cmbox_Субъект.Enabled)
            Assert.True(frm.panel_0_Период.Enabled)
            Assert.False(frm.panel_1_Ведение.Enabled)
            Assert.Equal("Изменить", frm.btn_СохрВход.Text)

            frm.cmbox_ГодR.SelectedValue = "2023"
            frm.btn_СохрПериод.PerformClick()
            ' The period code is produced by the program, so it is compared through the global
            ' codePeriod rather than a literal.
            Assert.Equal("50|01|2023|" & codePeriod, Sql("SELECT * FROM с_Вход;"))
            Assert.Equal("2023", codeYear)
            Assert.True(frm.panel_1_Ведение.Enabled)
            Assert.True(frm.panel_2_ОбменДанными.Enabled)
            Assert.False(frm.cmbox_ГодR.Enabled)
            ЗакрытьГлавную()

            ' Перезапуск: настройки прочитаны из с_Вход
            codeSub = "" : codeLes = "" : codeYear = "" : codePeriod = ""
            ' The globals were cleared just above, so the values asserted after reopening can only
            ' come from the saved с_Вход row.
            frm = Главная()
            Assert.Equal("50", codeSub)
            Assert.Equal("2023", frm.cmbox_ГодR.Text)
            Assert.True(frm.panel_1_Ведение.Enabled)

            ' Изменить с отменой ничего не удаляет, с ОК очищает настройки
            Answer = DialogResult.Cancel
            frm.btn_СохрВход.PerformClick()
            Assert.Equal("50", codeSub)
            Answer = DialogResult.OK
            frm.btn_СохрВход.PerformClick()
            ' An empty result means с_Вход has no rows left.
            Assert.Equal("", Sql("SELECT * FROM с_Вход;"))
            Assert.Equal("", codeSub)
            Assert.True(frm.cmbox_Субъект.Enabled)
            Assert.False(frm.panel_1_Ведение.Enabled)
            Assert.Equal("Подтвердить", frm.btn_СохрВход.Text)
        Finally
            ЗакрытьГлавную()
        End Try
    End Sub
End Class
