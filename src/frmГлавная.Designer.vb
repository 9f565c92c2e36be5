<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmГлавная
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbl_Субъект = New System.Windows.Forms.Label()
        Me.lbl_Лесничество = New System.Windows.Forms.Label()
        Me.cmbox_Субъект = New System.Windows.Forms.ComboBox()
        Me.cmbox_Лесничество = New System.Windows.Forms.ComboBox()
        Me.btn_СохрВход = New System.Windows.Forms.Button()
        Me.panel_0_Год = New System.Windows.Forms.Panel()
        Me.lbl_Год = New System.Windows.Forms.Label()
        Me.cmbox_ГодR = New System.Windows.Forms.ComboBox()
        Me.panel_0_Период = New System.Windows.Forms.Panel()
        Me.lbl_Период = New System.Windows.Forms.Label()
        Me.cmbox_ПериодR = New System.Windows.Forms.ComboBox()
        Me.btn_СохрПериод = New System.Windows.Forms.Button()
        Me.lbl_Ведение = New System.Windows.Forms.Label()
        Me.panel_1_Ведение = New System.Windows.Forms.FlowLayoutPanel()
        Me.lbl_Обмен = New System.Windows.Forms.Label()
        Me.panel_2_ОбменДанными = New System.Windows.Forms.FlowLayoutPanel()
        Me.btn_Договоры = New System.Windows.Forms.Button()
        Me.lbl_Надпись = New System.Windows.Forms.Label()
        Me.btn_ПлощадьЛесн = New System.Windows.Forms.Button()
        Me.btn_ОбъектыЛУ = New System.Windows.Forms.Button()
        Me.btn_Аукционы = New System.Windows.Forms.Button()
        Me.btn_Импорт = New System.Windows.Forms.Button()
        Me.btn_ПересФайл = New System.Windows.Forms.Button()
        Me.btn_Контроль = New System.Windows.Forms.Button()
        Me.btn_КонтрольАук = New System.Windows.Forms.Button()
        Me.btn_ПапкаПересылки = New System.Windows.Forms.Button()
        Me.btn_ПапкаЗагрузки = New System.Windows.Forms.Button()
        Me.btn_ПапкаДокументы = New System.Windows.Forms.Button()
        Me.btn_Словари = New System.Windows.Forms.Button()
        Me.btn_ОчисткаБД = New System.Windows.Forms.Button()
        Me.btn_ОчиститьДанные = New System.Windows.Forms.Button()
        Me.btn_Отчёт_суб = New System.Windows.Forms.Button()
        Me.btn_Отчёт_суб1 = New System.Windows.Forms.Button()
        Me.btn_Отчёт_лесн = New System.Windows.Forms.Button()
        Me.btn_Отчёт_лесн1 = New System.Windows.Forms.Button()
        Me.btn_Отчёт_уч_лесн = New System.Windows.Forms.Button()
        Me.btn_Отчёт_Раздел_1 = New System.Windows.Forms.Button()
        Me.panel_0_Год.SuspendLayout()
        Me.panel_0_Период.SuspendLayout()
        Me.panel_1_Ведение.SuspendLayout()
        Me.panel_2_ОбменДанными.SuspendLayout()
        Me.SuspendLayout()
        Me.lbl_Субъект.Location = New System.Drawing.Point(12, 15)
        Me.lbl_Субъект.Name = "lbl_Субъект"
        Me.lbl_Субъект.Size = New System.Drawing.Size(110, 21)
        Me.lbl_Субъект.Text = "Субъект РФ:"
        Me.cmbox_Субъект.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbox_Субъект.Location = New System.Drawing.Point(125, 12)
        Me.cmbox_Субъект.Name = "cmbox_Субъект"
        Me.cmbox_Субъект.Size = New System.Drawing.Size(330, 21)
        Me.lbl_Лесничество.Location = New System.Drawing.Point(12, 45)
        Me.lbl_Лесничество.Name = "lbl_Лесничество"
        Me.lbl_Лесничество.Size = New System.Drawing.Size(110, 21)
        Me.lbl_Лесничество.Text = "Лесничество:"
        Me.cmbox_Лесничество.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbox_Лесничество.Location = New System.Drawing.Point(125, 42)
        Me.cmbox_Лесничество.Name = "cmbox_Лесничество"
        Me.cmbox_Лесничество.Size = New System.Drawing.Size(330, 21)
        Me.btn_СохрВход.Location = New System.Drawing.Point(470, 40)
        Me.btn_СохрВход.Name = "btn_СохрВход"
        Me.btn_СохрВход.Size = New System.Drawing.Size(120, 25)
        Me.panel_0_Год.Controls.Add(Me.lbl_Год)
        Me.panel_0_Год.Controls.Add(Me.cmbox_ГодR)
        Me.panel_0_Год.Location = New System.Drawing.Point(12, 75)
        Me.panel_0_Год.Name = "panel_0_Год"
        Me.panel_0_Год.Size = New System.Drawing.Size(220, 32)
        Me.lbl_Год.Location = New System.Drawing.Point(0, 6)
        Me.lbl_Год.Name = "lbl_Год"
        Me.lbl_Год.Size = New System.Drawing.Size(110, 21)
        Me.lbl_Год.Text = "Отчётный год:"
        Me.cmbox_ГодR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbox_ГодR.Location = New System.Drawing.Point(113, 3)
        Me.cmbox_ГодR.Name = "cmbox_ГодR"
        Me.cmbox_ГодR.Size = New System.Drawing.Size(100, 21)
        Me.panel_0_Период.Controls.Add(Me.lbl_Период)
        Me.panel_0_Период.Controls.Add(Me.cmbox_ПериодR)
        Me.panel_0_Период.Controls.Add(Me.btn_СохрПериод)
        Me.panel_0_Период.Location = New System.Drawing.Point(240, 75)
        Me.panel_0_Период.Name = "panel_0_Период"
        Me.panel_0_Период.Size = New System.Drawing.Size(360, 32)
        Me.lbl_Период.Location = New System.Drawing.Point(0, 6)
        Me.lbl_Период.Name = "lbl_Период"
        Me.lbl_Период.Size = New System.Drawing.Size(60, 21)
        Me.lbl_Период.Text = "Период:"
        Me.cmbox_ПериодR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbox_ПериодR.Location = New System.Drawing.Point(63, 3)
        Me.cmbox_ПериодR.Name = "cmbox_ПериодR"
        Me.cmbox_ПериодR.Size = New System.Drawing.Size(160, 21)
        Me.btn_СохрПериод.Location = New System.Drawing.Point(230, 1)
        Me.btn_СохрПериод.Name = "btn_СохрПериод"
        Me.btn_СохрПериод.Size = New System.Drawing.Size(120, 25)
        Me.lbl_Ведение.Location = New System.Drawing.Point(12, 118)
        Me.lbl_Ведение.Name = "lbl_Ведение"
        Me.lbl_Ведение.Size = New System.Drawing.Size(300, 21)
        Me.lbl_Ведение.Text = "Ведение данных"
        Me.panel_1_Ведение.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panel_1_Ведение.Location = New System.Drawing.Point(12, 140)
        Me.panel_1_Ведение.Name = "panel_1_Ведение"
        Me.panel_1_Ведение.Size = New System.Drawing.Size(590, 40)
        Me.panel_1_Ведение.Controls.Add(Me.btn_ПлощадьЛесн)
        Me.btn_ПлощадьЛесн.Name = "btn_ПлощадьЛесн"
        Me.btn_ПлощадьЛесн.Size = New System.Drawing.Size(185, 28)
        Me.btn_ПлощадьЛесн.Text = "Площади лесничеств"
        Me.panel_1_Ведение.Controls.Add(Me.btn_ОбъектыЛУ)
        Me.btn_ОбъектыЛУ.Name = "btn_ОбъектыЛУ"
        Me.btn_ОбъектыЛУ.Size = New System.Drawing.Size(185, 28)
        Me.btn_ОбъектыЛУ.Text = "Объекты лесоустройства"
        Me.panel_1_Ведение.Controls.Add(Me.btn_Аукционы)
        Me.btn_Аукционы.Name = "btn_Аукционы"
        Me.btn_Аукционы.Size = New System.Drawing.Size(185, 28)
        Me.btn_Аукционы.Text = "Аукционы и лоты"
        Me.lbl_Обмен.Location = New System.Drawing.Point(12, 190)
        Me.lbl_Обмен.Name = "lbl_Обмен"
        Me.lbl_Обмен.Size = New System.Drawing.Size(300, 21)
        Me.lbl_Обмен.Text = "Обмен данными, контроль и отчёты"
        Me.panel_2_ОбменДанными.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panel_2_ОбменДанными.Location = New System.Drawing.Point(12, 212)
        Me.panel_2_ОбменДанными.Name = "panel_2_ОбменДанными"
        Me.panel_2_ОбменДанными.Size = New System.Drawing.Size(590, 210)
        Me.panel_2_ОбменДанными.Controls.Add(Me.btn_Импорт)
        Me.btn_Импорт.Name = "btn_Импорт"
        Me.btn_Импорт.Size = New System.Drawing.Size(185, 28)
        Me.btn_Импорт.Text = "Импорт файлов"
        Me.panel_2_ОбменДанными.Controls.Add(Me.btn_ПересФайл)
        Me.btn_ПересФайл.Name = "btn_ПересФайл"
        Me.btn_ПересФайл.Size = New System.Drawing.Size(185, 28)
        Me.btn_ПересФайл.Text = "Создать файл для пересылки"
        Me.panel_2_ОбменДанными.Controls.Add(Me.btn_Контроль)
        Me.btn_Контроль.Name = "btn_Контроль"
        Me.btn_Контроль.Size = New System.Drawing.Size(185, 28)
        Me.btn_Контроль.Text = "Контроль 18-ГЛР"
        Me.panel_2_ОбменДанными.Controls.Add(Me.btn_КонтрольАук)
        Me.btn_КонтрольАук.Name = "btn_КонтрольАук"
        Me.btn_КонтрольАук.Size = New System.Drawing.Size(185, 28)
        Me.btn_КонтрольАук.Text = "Контроль аукционов"
        Me.panel_2_ОбменДанными.Controls.Add(Me.btn_ПапкаПересылки)
        Me.btn_ПапкаПересылки.Name = "btn_ПапкаПересылки"
        Me.btn_ПапкаПересылки.Size = New System.Drawing.Size(185, 28)
        Me.btn_ПапкаПересылки.Text = "Папка пересылки"
        Me.panel_2_ОбменДанными.Controls.Add(Me.btn_ПапкаЗагрузки)
        Me.btn_ПапкаЗагрузки.Name = "btn_ПапкаЗагрузки"
        Me.btn_ПапкаЗагрузки.Size = New System.Drawing.Size(185, 28)
        Me.btn_ПапкаЗагрузки.Text = "Папка загрузки"
        Me.panel_2_ОбменДанными.Controls.Add(Me.btn_ПапкаДокументы)
        Me.btn_ПапкаДокументы.Name = "btn_ПапкаДокументы"
        Me.btn_ПапкаДокументы.Size = New System.Drawing.Size(185, 28)
        Me.btn_ПапкаДокументы.Text = "Выходные документы"
        Me.panel_2_ОбменДанными.Controls.Add(Me.btn_Словари)
        Me.btn_Словари.Name = "btn_Словари"
        Me.btn_Словари.Size = New System.Drawing.Size(185, 28)
        Me.btn_Словари.Text = "Обновить словари"
        Me.panel_2_ОбменДанными.Controls.Add(Me.btn_ОчисткаБД)
        Me.btn_ОчисткаБД.Name = "btn_ОчисткаБД"
        Me.btn_ОчисткаБД.Size = New System.Drawing.Size(185, 28)
        Me.btn_ОчисткаБД.Text = "Очистка БД"
        Me.panel_2_ОбменДанными.Controls.Add(Me.btn_ОчиститьДанные)
        Me.btn_ОчиститьДанные.Name = "btn_ОчиститьДанные"
        Me.btn_ОчиститьДанные.Size = New System.Drawing.Size(185, 28)
        Me.btn_ОчиститьДанные.Text = "Очистить данные 18-ГЛР"
        Me.panel_2_ОбменДанными.Controls.Add(Me.btn_Отчёт_суб)
        Me.btn_Отчёт_суб.Name = "btn_Отчёт_суб"
        Me.btn_Отчёт_суб.Size = New System.Drawing.Size(185, 28)
        Me.btn_Отчёт_суб.Text = "18-ГЛР субъект (тыс. га)"
        Me.panel_2_ОбменДанными.Controls.Add(Me.btn_Отчёт_суб1)
        Me.btn_Отчёт_суб1.Name = "btn_Отчёт_суб1"
        Me.btn_Отчёт_суб1.Size = New System.Drawing.Size(185, 28)
        Me.btn_Отчёт_суб1.Text = "18-ГЛР субъект (га)"
        Me.panel_2_ОбменДанными.Controls.Add(Me.btn_Отчёт_лесн)
        Me.btn_Отчёт_лесн.Name = "btn_Отчёт_лесн"
        Me.btn_Отчёт_лесн.Size = New System.Drawing.Size(185, 28)
        Me.btn_Отчёт_лесн.Text = "18-ГЛР по лесничествам"
        Me.panel_2_ОбменДанными.Controls.Add(Me.btn_Отчёт_лесн1)
        Me.btn_Отчёт_лесн1.Name = "btn_Отчёт_лесн1"
        Me.btn_Отчёт_лесн1.Size = New System.Drawing.Size(185, 28)
        Me.btn_Отчёт_лесн1.Text = "18-ГЛР лесничество"
        Me.panel_2_ОбменДанными.Controls.Add(Me.btn_Отчёт_уч_лесн)
        Me.btn_Отчёт_уч_лесн.Name = "btn_Отчёт_уч_лесн"
        Me.btn_Отчёт_уч_лесн.Size = New System.Drawing.Size(185, 28)
        Me.btn_Отчёт_уч_лесн.Text = "18-ГЛР по участковым"
        Me.panel_2_ОбменДанными.Controls.Add(Me.btn_Отчёт_Раздел_1)
        Me.btn_Отчёт_Раздел_1.Name = "btn_Отчёт_Раздел_1"
        Me.btn_Отчёт_Раздел_1.Size = New System.Drawing.Size(185, 28)
        Me.btn_Отчёт_Раздел_1.Text = "13-ОИП раздел 1"
        Me.btn_Договоры.Location = New System.Drawing.Point(12, 430)
        Me.btn_Договоры.Name = "btn_Договоры"
        Me.btn_Договоры.Size = New System.Drawing.Size(250, 25)
        Me.btn_Договоры.Text = "Сводка по договорам (6-ОИП)"
        Me.lbl_Надпись.Location = New System.Drawing.Point(12, 465)
        Me.lbl_Надпись.Name = "lbl_Надпись"
        Me.lbl_Надпись.Size = New System.Drawing.Size(590, 36)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(614, 510)
        Me.Controls.Add(Me.lbl_Субъект)
        Me.Controls.Add(Me.lbl_Лесничество)
        Me.Controls.Add(Me.cmbox_Субъект)
        Me.Controls.Add(Me.cmbox_Лесничество)
        Me.Controls.Add(Me.btn_СохрВход)
        Me.Controls.Add(Me.panel_0_Год)
        Me.Controls.Add(Me.panel_0_Период)
        Me.Controls.Add(Me.lbl_Ведение)
        Me.Controls.Add(Me.panel_1_Ведение)
        Me.Controls.Add(Me.lbl_Обмен)
        Me.Controls.Add(Me.panel_2_ОбменДанными)
        Me.Controls.Add(Me.btn_Договоры)
        Me.Controls.Add(Me.lbl_Надпись)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmГлавная"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.panel_0_Год.ResumeLayout(False)
        Me.panel_0_Период.ResumeLayout(False)
        Me.panel_1_Ведение.ResumeLayout(False)
        Me.panel_2_ОбменДанными.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents lbl_Субъект As System.Windows.Forms.Label
    Friend WithEvents lbl_Лесничество As System.Windows.Forms.Label
    Friend WithEvents cmbox_Субъект As System.Windows.Forms.ComboBox
    Friend WithEvents cmbox_Лесничество As System.Windows.Forms.ComboBox
    Friend WithEvents btn_СохрВход As System.Windows.Forms.Button
    Friend WithEvents panel_0_Год As System.Windows.Forms.Panel
    Friend WithEvents lbl_Год As System.Windows.Forms.Label
    Friend WithEvents cmbox_ГодR As System.Windows.Forms.ComboBox
    Friend WithEvents panel_0_Период As System.Windows.Forms.Panel
    Friend WithEvents lbl_Период As System.Windows.Forms.Label
    Friend WithEvents cmbox_ПериодR As System.Windows.Forms.ComboBox
    Friend WithEvents btn_СохрПериод As System.Windows.Forms.Button
    Friend WithEvents lbl_Ведение As System.Windows.Forms.Label
    Friend WithEvents panel_1_Ведение As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lbl_Обмен As System.Windows.Forms.Label
    Friend WithEvents panel_2_ОбменДанными As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btn_Договоры As System.Windows.Forms.Button
    Friend WithEvents lbl_Надпись As System.Windows.Forms.Label
    Friend WithEvents btn_ПлощадьЛесн As System.Windows.Forms.Button
    Friend WithEvents btn_ОбъектыЛУ As System.Windows.Forms.Button
    Friend WithEvents btn_Аукционы As System.Windows.Forms.Button
    Friend WithEvents btn_Импорт As System.Windows.Forms.Button
    Friend WithEvents btn_ПересФайл As System.Windows.Forms.Button
    Friend WithEvents btn_Контроль As System.Windows.Forms.Button
    Friend WithEvents btn_КонтрольАук As System.Windows.Forms.Button
    Friend WithEvents btn_ПапкаПересылки As System.Windows.Forms.Button
    Friend WithEvents btn_ПапкаЗагрузки As System.Windows.Forms.Button
    Friend WithEvents btn_ПапкаДокументы As System.Windows.Forms.Button
    Friend WithEvents btn_Словари As System.Windows.Forms.Button
    Friend WithEvents btn_ОчисткаБД As System.Windows.Forms.Button
    Friend WithEvents btn_ОчиститьДанные As System.Windows.Forms.Button
    Friend WithEvents btn_Отчёт_суб As System.Windows.Forms.Button
    Friend WithEvents btn_Отчёт_суб1 As System.Windows.Forms.Button
    Friend WithEvents btn_Отчёт_лесн As System.Windows.Forms.Button
    Friend WithEvents btn_Отчёт_лесн1 As System.Windows.Forms.Button
    Friend WithEvents btn_Отчёт_уч_лесн As System.Windows.Forms.Button
    Friend WithEvents btn_Отчёт_Раздел_1 As System.Windows.Forms.Button
End Class
