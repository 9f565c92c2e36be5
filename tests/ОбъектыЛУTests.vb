''' <summary>Объекты лесоустройства и их площади: главное окно → frmTaxation → frmОбъектЛУ / frmВводТаксации.</summary>
Public Class ОбъектыЛУTests
    ''' <summary>
    ''' Each test starts from a fresh Init with subject 50 and forestry 01 set. It then opens the
    ''' object list through the main window's button, the same way a user reaches it.
    ''' </summary>
    Private Function Список() As frmTaxation
        Init()
        Settings("50", "01")
        Главная().btn_ОбъектыЛУ.PerformClick()
        Return Pr_ZALRODEX_tmp.My.MyProject.Forms.frmTaxation
    End Function

    Private Sub Закрыть()
        Pr_ZALRODEX_tmp.My.MyProject.Forms.frmTaxation.Close()
        ЗакрытьГлавную()
    End Sub

    Private Function Открыта(Of T As Form)() As T
        ' Single throws unless exactly one live form of type T is open. Each call therefore also
        ' checks that the button opened one editor, not none and not two.
        Return Application.OpenForms.OfType(Of T).Single(Function(f) Not f.IsDisposed) ' Mono оставляет в списке форму, закрытую при загрузке
    End Function

    Private Function Строки(ByVal frm As frmTaxation) As String
        ' Each grid row becomes участок|год|площадь, and rows are joined with ";". An object
        ' without an area shows as "Kv 12|2015|".
        Return String.Join(";", frm.dgv_Объекты.Rows.Cast(Of DataGridViewRow).Select(Function(r) $"{r.Cells("ЛеснойУчасток").Value}|{r.Cells("ГодТаксации").Value}|{r.Cells("Площадь").Value}"))
    End Function

    Private Sub Объект(ByVal frm As frmTaxation, ByVal name As String, ByVal year As Integer)
        frm.btn_Добавить.PerformClick()
        Dim obj = Открыта(Of frmОбъектЛУ)()
        ' The list window hides while the object editor is open and is visible again once the
        ' objects are saved.
        Assert.False(frm.Visible)
        obj.txt_LesUc.Text = name
        obj.datepicker_1.Value = New Date(year, 1, 1)
        ' The documentation date is in the year after the survey year, which passes the year-order
        ' check. For 2015 it gives ДатаДокументации 2016-03-15.
        obj.datepicker_2.Value = New Date(year + 1, 3, 15)
        obj.btn_Save.PerformClick()
    End Sub

    <Fact>
    Public Sub Объекты_Добавить_Изменить_ВидныВТаблице()
        Dim frm = Список()
        Try
            ' Opening the object list hides the main window. The window reappears once the list is
            ' closed.
            Assert.False(Pr_ZALRODEX_tmp.My.MyProject.Forms.frmГлавная.Visible)
            Объект(frm, "Kv 12", 2015)
            Объект(frm, "Kv 7", 2018)
            Assert.True(frm.Visible)
            Assert.Equal("Kv 12|2015|;Kv 7|2018|", Строки(frm))
            ' ORDER BY 3 sorts by ЛеснойУчасток as text, so "Kv 12" comes before "Kv 7" and LIMIT
            ' 1 returns the 2015 object.
            Assert.Equal("50|01|Kv 12|2015|2016-03-15 00:00:00", Sql("SELECT КодСубъектаРФ, КодЛесничества, ЛеснойУчасток, ГодТаксации, ДатаДокументации FROM Данные_18ГЛР_2_ОбъектыЛУ ORDER BY 3 LIMIT 1;"))

            ' The current cell decides which row Изменить loads; row 1 is "Kv 7".
            frm.dgv_Объекты.CurrentCell = frm.dgv_Объекты.Rows(1).Cells("ЛеснойУчасток")
            frm.btn_Изменить.PerformClick()
            Dim obj = Открыта(Of frmОбъектЛУ)()
            Assert.Equal("Kv 7", obj.txt_LesUc.Text)
            Assert.False(obj.txt_LesUc.Enabled)
            Assert.Equal(2018, obj.datepicker_1.Value.Year)
            Assert.Equal(New Date(2019, 3, 15), obj.datepicker_2.Value)
            obj.datepicker_1.Value = New Date(2017, 1, 1)
            ' Saving an existing object asks for confirmation. Yes is preset, so the change is
            ' written.
            Answer = DialogResult.Yes
            obj.btn_Save.PerformClick()
            Assert.Contains("Вы уверены, что хотите внести изменения в данные?", Messages)
            Assert.Equal("Kv 12|2015|;Kv 7|2017|", Строки(frm))

            frm.Close()
            Assert.True(Pr_ZALRODEX_tmp.My.MyProject.Forms.frmГлавная.Visible)
        Finally
            Закрыть()
        End Try
    End Sub

    <Fact>
    Public Sub Площади_ПоРазрядамИМетодам_ПлощадьОбъектаВТаблице()
        Dim frm = Список()
        Try
            Объект(frm, "Kv 12", 2015)
            frm.btn_Площадь.PerformClick()
            Dim tax = Открыта(Of frmВводТаксации)()
            Assert.Equal("Kv 12", tax.txt_LesUc.Text)
            Assert.Equal("01", tax.cmb_Лесничество.SelectedValue)
            tax.txt_Category1.Text = "100"
            ' Decimals are typed with a comma, while the query results use a dot.
            tax.txt_Category2.Text = "50,5"
            tax.txt_Glaz.Text = "120"
            tax.txt_Desh_aero.Text = "10"
            tax.txt_Act.Text = "20,5"
            tax.btn_Save.PerformClick()
            ' Fields left blank are stored as 0.0. The category total 100+50,5 = 150,5 equals the
            ' method total 120+10+20,5 = 150,5, so the save is accepted.
            Assert.Equal("100.0|50.5|0.0|120.0|0.0|0.0|10.0|0.0|20.5", Sql("SELECT [1_Разряд], [2_Разряд], [3_Разряд], Глаз, ГлазИзм, [1_Дешиф], [2_Дешиф], [3_Дешиф], Актуализация FROM Данные_18ГЛР_3_ПлощадьЛУ WHERE ЛеснойУчасток='Kv 12';"))
            Assert.Equal("150.5", Sql("SELECT Площадь FROM Данные_18ГЛР_2_ОбъектыЛУ;"))
            Assert.True(frm.Visible)
            ' The object's Площадь is the category total, 150.5, and the grid shows it with a
            ' comma.
            Assert.Equal("Kv 12|2015|150,5", Строки(frm))

            ' Повторный ввод: поля заполнены сохранённым, изменение после подтверждения
            frm.btn_Площадь.PerformClick()
            tax = Открыта(Of frmВводТаксации)()
            Assert.Equal("50,5", tax.txt_Category2.Text)
            ' Adding 9,5 to both a category and a method keeps the two totals equal, at 160.
            tax.txt_Category3.Text = "9,5"
            tax.txt_GlazIz.Text = "9,5"
            Answer = DialogResult.Yes
            tax.btn_Save.PerformClick()
            Assert.Equal("Kv 12|2015|160", Строки(frm))
        Finally
            Закрыть()
        End Try
    End Sub

    <Fact>
    Public Sub Объект_Отказы_ПустоеИмя_ДокументацияРаньшеЛесоустройства()
        Dim frm = Список()
        Try
            frm.btn_Добавить.PerformClick()
            Dim obj = Открыта(Of frmОбъектЛУ)()
            obj.btn_Save.PerformClick()
            Assert.Contains("Поле ""участковое лесничество/ лесной участок"" не может быть пустым!!!", Messages)
            obj.txt_LesUc.Text = "Kv 12"
            obj.datepicker_1.Value = New Date(2020, 1, 1)
            obj.datepicker_2.Value = New Date(2019, 6, 1)
            obj.btn_Save.PerformClick()
            Assert.Contains("Год введения в действие материалов лесоустройства не должен быть меньше года проведения лесоустройства!!!", Messages)
            Assert.True(obj.Visible)
            Assert.Equal("0", Sql("SELECT Count(*) FROM Данные_18ГЛР_2_ОбъектыЛУ;"))
            obj.Close()
        Finally
            Закрыть()
        End Try
    End Sub

    <Fact>
    Public Sub ОшибкаБазы_ПриОткрытииПлощадейИСохраненииОбъекта_Сообщение()
        Dim frm = Список()
        Try
            Объект(frm, "Kv 12", 2015)
            ' Renaming the table makes queries on it fail, which drives the error-message path
            ' when the areas window is opened.
            Sql("ALTER TABLE Данные_18ГЛР_3_ПлощадьЛУ RENAME TO Т3;")
            frm.btn_Площадь.PerformClick()
            Assert.Contains(Messages, Function(m) m.Contains("Ошибка при обновлении данных") AndAlso m.Contains("Данные_18ГЛР_3_ПлощадьЛУ"))
            ' All is also true when no frmВводТаксации is listed at all, so both a form never kept
            ' and a disposed one pass.
            Assert.True(Application.OpenForms.OfType(Of frmВводТаксации).All(Function(x) x.IsDisposed))
            Assert.True(frm.Visible)
            Messages.Clear()
            Sql("ALTER TABLE Данные_18ГЛР_2_ОбъектыЛУ RENAME TO Т2;")
            Объект(frm, "Kv 7", 2018)
            Assert.Contains(Messages, Function(m) m.Contains("Ошибка при обновлении данных") AndAlso m.Contains("Данные_18ГЛР_2_ОбъектыЛУ"))
            Dim obj = Открыта(Of frmОбъектЛУ)()
            Assert.True(obj.Visible)
            obj.Close()
        Finally
            Закрыть()
        End Try
    End Sub

    <Fact>
    Public Sub ПлощадиЛесничества_ПустаяПлощадьВБазе_ЗапятаяПервой()
        Init()
        Settings("50", "00")
        ' Forestry 02 has NULL as its first area, and the form shows it as "0".
        Sql("INSERT INTO Данные_18ГЛР_1_ПлощадьЛесн VALUES('50','01',100,20), ('50','02',NULL,5);")
        Главная().btn_ПлощадьЛесн.PerformClick()
        Try
            frmSqr_.cmb_Лесничество.SelectedValue = "01"
            ' Selecting 01 first makes the switch to 02 a real change of selection, so 02's values
            ' are loaded.
            frmSqr_.cmb_Лесничество.SelectedValue = "02"
            Assert.Equal({"0", "5"}, {frmSqr_.txtbox_Sqr_1.Text, frmSqr_.txtbox_Sqr_2.Text})
            Sql("ALTER TABLE Данные_18ГЛР_1_ПлощадьЛесн RENAME TO Т1;")
            ' With the table renamed, loading 01 fails and the message names the table. The table
            ' is renamed back before 02 is reloaded.
            frmSqr_.cmb_Лесничество.SelectedValue = "01"
            Assert.Contains(Messages, Function(m) m.Contains("Данные_18ГЛР_1_ПлощадьЛесн"))
            Sql("ALTER TABLE Т1 RENAME TO Данные_18ГЛР_1_ПлощадьЛесн;")
            frmSqr_.cmb_Лесничество.SelectedValue = "02"
            ' запятая первой, затем цифра: нажатие клавиши в поле площади
            frmSqr_.txtbox_Sqr_1.Text = ","
            ' OnKeyPress is protected, so it is invoked by reflection to run the field's key
            ' handling for "5" typed after a leading comma.
            GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frmSqr_.txtbox_Sqr_1, {New KeyPressEventArgs("5"c)})
            frmSqr_.txtbox_Sqr_1.Text = "0"
            frmSqr_.btn_Save.PerformClick()
            ' Rows are joined with a line feed. Saving 02 turned its NULL into 0.0 and left 01
            ' unchanged.
            Assert.Equal("50|01|100.0|20.0" & vbLf & "50|02|0.0|5.0", Sql("SELECT * FROM Данные_18ГЛР_1_ПлощадьЛесн ORDER BY 2;"))
        Finally
            ЗакрытьГлавную()
        End Try
    End Sub

    <Fact>
    Public Sub Площади_Отказ_РазрядыНеРавныМетодам()
        Dim frm = Список()
        Try
            Объект(frm, "Kv 12", 2015)
            frm.btn_Площадь.PerformClick()
            Dim tax = Открыта(Of frmВводТаксации)()
            tax.txt_Category1.Text = "100"
            tax.txt_Glaz.Text = "90"
            ' The category total is 100 and the method total is 90, so the save is refused.
            tax.btn_Save.PerformClick()
            Assert.Contains(Messages, Function(m) m.Contains("Площади по разрядам и методам должны быть равны!"))
            Assert.True(tax.Visible)
            ' No area row is written and the object's Площадь stays empty, which gives "0|".
            Assert.Equal("0|", Sql("SELECT (SELECT Count(*) FROM Данные_18ГЛР_3_ПлощадьЛУ), Площадь FROM Данные_18ГЛР_2_ОбъектыЛУ;"))
            tax.Close()
        Finally
            Закрыть()
        End Try
    End Sub
End Class
