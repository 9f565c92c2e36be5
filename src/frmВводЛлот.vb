<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmВводЛлот
    Inherits System.Windows.Forms.Form

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The form's controls are declared WithEvents so that event handlers can attach to them
    ''' through Handles clauses; the constructor builds them through InitializeComponent.
    ''' </summary>
    Friend WithEvents TableLayoutPanel_0_Главная As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel_0 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel_0 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btn_Close As System.Windows.Forms.Button
    Friend WithEvents lbl_Лесничество As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtbox_NumLot As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblCaption As System.Windows.Forms.Label
    Friend WithEvents txtbox_Sqrl As System.Windows.Forms.TextBox
    Friend WithEvents cmbox_Org As System.Windows.Forms.ComboBox
    Friend WithEvents txtbox_Price11 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtbox_ДатаАукциона As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtbox_НомерАукциона As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtbox_Price12 As System.Windows.Forms.TextBox
    Friend WithEvents txtbox_Price13 As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents cmbox_WinnerMode As System.Windows.Forms.ComboBox
    Friend WithEvents Panel_2_ИнфоОСтроках As System.Windows.Forms.Panel
    Friend WithEvents bdNavigator As System.Windows.Forms.BindingNavigator
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' Unlike the other combo boxes on the form, this one is a ToolStripComboBox hosted inside the
    ''' bdNavigator tool strip.
    ''' </summary>
    Friend WithEvents cmbox_ВидПользования As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorMoveNextItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents lbl_Explation As System.Windows.Forms.ToolStripLabel
    Friend WithEvents checkbox_Empty As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbox_Лесничество As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_Аукцион As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtbox_Price21 As System.Windows.Forms.TextBox
    Friend WithEvents txtbox_Price22 As System.Windows.Forms.TextBox
    Friend WithEvents txtbox_Price23 As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtbox_Z As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Chbx_replay As System.Windows.Forms.CheckBox
    Friend WithEvents txtbox_Price01 As System.Windows.Forms.TextBox
    Friend WithEvents txtbox_Price02 As System.Windows.Forms.TextBox
    Friend WithEvents txtbox_Price03 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' These public fields identify the auction and lot. cdLes_, nameLes_ and nameOs_ have no
    ''' initializer, so they stay Nothing until assigned, while the other strings start as empty
    ''' strings.
    ''' </summary>
    Public cdLes_, nameLes_, nameOs_ As String, aukNum As String = "", aukDate As String = "", aukLes As String = "", lotNum As String = "", lotOrg As String = ""
    Public Sqrl_ As Decimal = 0, Ed_ As String = "За единицу измерения"
    ''' <summary>
    ''' Nine price fields in three groups (0x, 1x, 2x), all starting at zero; their suffixes match
    ''' the txtbox_Price text boxes.
    ''' </summary>
    Public Price01_ As Decimal = 0, Price02_ As Decimal = 0, Price03_ As Decimal = 0
    Public Price11_ As Decimal = 0, Price12_ As Decimal = 0, Price13_ As Decimal = 0
    Public Price21_ As Decimal = 0, Price22_ As Decimal = 0, Price23_ As Decimal = 0
    ''' <summary>
    ''' lotOrgMode starts False and modelotOs starts True.
    ''' </summary>
    Public lotOrgMode As Boolean = False, cdlotOs As String = "", modelotOs As Boolean = True
    ''' <summary>
    ''' A fresh frmЛоты instance is created whenever this form is constructed, so a caller that
    ''' wants a different frmЛоты instance must assign it here.
    ''' </summary>
    Public parent_ As New frmЛоты
    Public mode_ As String = ""
    ''' <summary>
    ''' Starts True when the form is created.
    ''' </summary>
    Dim modeLoading As Boolean = True
    ''' <summary>
    ''' Declared but not instantiated, so it is Nothing until something assigns a BindingSource.
    ''' </summary>
    Dim bsGrid As BindingSource
    ''' <summary>
    ''' Lists every usage type from Сп_ВидИспользования that has a row code, ordered by КодСтроки.
    ''' The eight value columns are the literal 0.0, so a new lot gets a grid with the same 16
    ''' columns, in the same order, as the edit query.
    ''' </summary>
    Dim strQueryViewNew As String = "SELECT SpV.Вид2, SpV.КодВидИсп, SpV.ДоступОбъем, SpV.ДоступЦена, SpV.СуммаОбъем, SpV.СуммаЦена, SpV.КодСтроки, SpV.ЕдИзм, " +
        "0.0 As Площадь_га,  0.0 As УстЕжОбъём, 0.0 As Цена_нач_ставка_лот, 0.0 As Цена_начальная_лот,  0.0 As Цена_аукциона_лот, 0.0 As Цена_нач_ставка_ед,  0.0 As Цена_начальная_ед,  0.0 As Цена_аукциона_ед " +
        " FROM Сп_ВидИспользования AS SpV " +
        "WHERE Not SpV.КодСтроки Is Null ORDER BY SpV.КодСтроки"
    ''' <summary>
    ''' A composite format string with placeholders {0}–{6}: year, subject code, auction forestry
    ''' code, forestry code, auction date, auction number and lot number. {4} and {6} are not
    ''' quoted, so the caller must supply an already formatted date literal and a numeric lot
    ''' number. The first branch returns the usage types not yet stored for this lot, with zero
    ''' values. The second branch returns the stored rows with their saved values. The UNION merges
    ''' the two branches, and the outer query drops rows without КодСтроки and sorts by КодВидИсп
    ''' rather than КодСтроки.
    ''' </summary>
    Dim strQueryViewEdit As String = "SELECT * FROM (" +
        "SELECT SpV.Вид2, SpV.КодВидИсп, SpV.ДоступОбъем, SpV.ДоступЦена, SpV.СуммаОбъем, SpV.СуммаЦена, SpV.КодСтроки, SpV.ЕдИзм, " +
        "0.0 As Площадь_га, 0.0 As УстЕжОбъём, 0.0 As Цена_нач_ставка_лот, 0.0 As Цена_начальная_лот,  0.0 As Цена_аукциона_лот, 0.0 As Цена_нач_ставка_ед, 0.0 As Цена_начальная_ед, 0.0 As Цена_аукциона_ед " +
        "FROM Сп_ВидИспользования AS SpV " +
        "WHERE SpV.КодВидИсп Not In (SELECT КодВидИсп FROM ВидыИспользования " +
        "WHERE Год='{0}' AND КодСубъектаРФ='{1}' AND КодЛесничестваАук='{2}' AND КодЛесничества='{3}' AND Аукцион_Дата={4} AND Аукцион_Номер='{5}' AND Лот_Номер={6}) " +
        "UNION SELECT SpV.Вид2, Vs.КодВидИсп, SpV.ДоступОбъем, SpV.ДоступЦена, SpV.СуммаОбъем, SpV.СуммаЦена, SpV.КодСтроки, SpV.ЕдИзм, " +
        "Vs.Площадь_га, Vs.УстЕжОбъём, Vs.Цена_нач_ставка_лот, Vs.Цена_начальная_лот,  Vs.Цена_аукциона_лот, Vs.Цена_нач_ставка_ед, Vs.Цена_начальная_ед, Vs.Цена_аукциона_ед " +
        "FROM ВидыИспользования AS Vs RIGHT JOIN Сп_ВидИспользования AS SpV ON Vs.КодВидИсп = SpV.КодВидИсп " +
        "WHERE (Vs.Год='{0}' AND Vs.КодСубъектаРФ='{1}' AND Vs.КодЛесничестваАук='{2}' AND Vs.КодЛесничества='{3}' AND Vs.Аукцион_Дата={4} AND Vs.Аукцион_Номер='{5}' AND Vs.Лот_Номер={6} )) " +
        " AS Лт WHERE Not Лт.КодСтроки Is Null ORDER BY Лт.КодВидИсп ;"

    ''' <summary>
    ''' Starts empty.
    ''' </summary>
    Dim strQueryView As String = ""
    ''' <summary>
    ''' All five names are columns returned by both queries.
    ''' </summary>
    Dim listHiddenColumns As New List(Of String) From {"ДоступОбъем", "ДоступЦена", "СуммаОбъем", "СуммаЦена", "КодВидИсп"}
    ''' <summary>
    ''' Holds exactly 16 captions, matched by position to the 16 columns of strQueryViewNew and
    ''' strQueryViewEdit. Reordering or adding a query column shifts every caption after it, so this
    ''' list must change in step with the queries. Hidden columns keep their raw names as captions.
    ''' </summary>
    Dim listShownCaption As New List(Of String) From {"Вид использования лесов", "КодВидИсп", "ДоступОбъем", "ДоступЦена", "СуммаОбъем", "СуммаЦена", "Код cтр.", "Ед. изм.", "Площадь, га", "Установленный ежегодный объём",
                                                      "ПО ЛОТУ: Начальная цена пр-та аукциона, исч. по ставкам платы, руб.", "ПО ЛОТУ: Начальная цена пр-та аукциона, руб.", "ПО ЛОТУ: Цена по итогам аукциона, руб.",
                                                      "ЗА ЕДИНИЦУ: Начальная цена пр-та аукциона, исч. по ставкам платы, руб.", "ЗА ЕДИНИЦУ: Начальная цена пр-та аукциона, руб.", "ЗА ЕДИНИЦУ: Цена по итогам аукциона, руб."}

    ''' <summary>
    ''' Only builds the controls; every public field keeps its default value until the caller sets
    ''' it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally clause lets the base Form dispose its resources even if components.Dispose
        ' throws.
        Try
            ' components can be Nothing when the form holds no components that need a container,
            ' and disposing is False when the call comes from finalization, when managed objects
            ' must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
