Imports System.Data.SqlClient
Imports System.Data.OleDb

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm1
    Inherits System.Windows.Forms.Form
    ' Функция:  Форма - главное окно приложения.

    Public Sub New()
        InitializeComponent()
    End Sub

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base Dispose sits in Finally so the form's own handles are released even if
        ' disposing the component container throws.
        Try
            ' The container is touched only when disposing is True, because on the finalizer path
            ' other managed objects may already be finalized. It stays Nothing when the designer
            ' created no components needing one.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents c_Bt_Det_Gurnal As System.Windows.Forms.Button
    Friend WithEvents c_lb_DBV As System.Windows.Forms.Label
    Friend WithEvents c_bt_SH0 As System.Windows.Forms.Button
    Friend WithEvents c_bt_DF0 As System.Windows.Forms.Button
    Friend WithEvents menu_2_8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents t_TPD_5 As System.Windows.Forms.TabPage
    Friend WithEvents c_rt_DET_text As System.Windows.Forms.RichTextBox
    ''' <summary>
    ''' The designer rewrites these declarations, so hand edits here may be lost when the form is
    ''' regenerated.
    ''' </summary>
    Friend WithEvents c_rt_EL_text As System.Windows.Forms.RichTextBox


    ''' <summary>
    ''' Starts False, as every Boolean field here does, until the code sets it.
    ''' </summary>
    Dim first_Load As Boolean

    Dim s_DB_versia As String 'версия БД

    '*OLE DB Data Source*************************************************************
    Dim db_Command_1 As New OleDbCommand   '"Command" объект используется для создания запросов
    ''' <summary>
    ''' Two command and reader pairs are kept so one query's results can be read while a second
    ''' query runs.
    ''' </summary>
    Dim db_Command_2 As New OleDbCommand   '"Command" объект используется для создания запросов
    ''' <summary>
    ''' Readers are declared without New and stay Nothing until a command's ExecuteReader assigns
    ''' one. Closing a reader before its command runs again avoids an open-reader error from
    ''' ADO.NET.
    ''' </summary>
    Dim db_Reader_1 As OleDbDataReader     '"DataReader" объект используется для просмотра результатов запроса
    Dim db_Reader_2 As OleDbDataReader     '"DataReader" объект используется для просмотра результатов запроса

    ''' <summary>
    ''' This command and reader are kept apart from the pairs above, so reading one does not disturb
    ''' the others.
    ''' </summary>
    Dim db_KRP_Command As New OleDbCommand   '"Command" объект используется для создания запросов
    Dim db_KRP_Reader As OleDbDataReader     '"DataReader" объект используется для просмотра результатов запроса
    '*********************************************************************************

    Dim o_Node As TreeNode

    'Переменные для работы процедуры построения дерева с дисциплинами
    Dim s_Node1_sel As String

    ''' <summary>
    ''' String fields start as Nothing, not as an empty string.
    ''' </summary>
    Dim s_Node1_sTEXT As String
    Dim s_Node2_sel As String
    Dim s_Node2_sTEXT As String


    Dim s_SQL_T2 As String           'переменная со строкой SQL-запроса к дочерней таблице

    ''' <summary>
    ''' Integer fields below start at 0 until assigned, so 0 is their value before any selection is
    ''' made.
    ''' </summary>
    Dim i_ELEM_Sel As Integer        'выбраный элемент "модуль"
    Dim s_ELEM_Sel As String         'название элемента "модуль"
    Dim i_ELEM_N_Sel As Integer      'номер элемента "Модуль"
    Dim i_ELEM_count As Integer          'количество страниц

    Dim i_EL_PAGE_sel As Integer                  'номер страницы "модуля"
    Dim i_EL_PAGE_count As Integer            'количество страниц всего у "элемента"
    Dim i_EL_PAGE_1count As Integer               'номер страниц у первого сегмента "элемента"


    ''' <summary>
    ''' Microsoft.VisualBasic.Collection indexes from 1, not 0, so loops over these buttons must
    ''' start at 1 and run to Count.
    ''' </summary>
    Dim col_EL_PAGE_BUT As New Collection      'Коллекция для выпадающих кнопок "страницы элемента"

    ''' <summary>
    ''' Starts False, so the filter is off until it is switched on.
    ''' </summary>
    Dim b_FILTER_EL_on As Boolean          'Флаг включающий фильтр элементов

    ''' <summary>
    ''' Holds SQL text and starts as Nothing. VB's &amp; operator treats Nothing as empty, but
    ''' calling a member such as Length on it throws until it is assigned.
    ''' </summary>
    Dim s_FILTER_EL_sql As String         'sql фильтра
    Dim s_FILTER_EL_str As String         'название элемента фильтра

    Dim i_PIC_sel_SH As Integer         'номер выбранной картинки и обведенной рамкой
    Dim s_PIC_SH_Name As String         'название файла выбраной картинки и обведенной рамкой

    Dim i_DETAL_Sel As Integer           'номер избравнной "Детали"
    Dim i_DETAL_inSL_set As Integer           'номер избравнной "Детали" введенного в списки <выбрана именно деталь/элемент>
    Dim i_DETAL_nLVset As Integer           'номер избравнной "№_детали" введенного в списки <это самый нижний уровень/содержит стыковых деталей
    Dim s_DETAL_KRP_name As String     'название документа описания "Детали"


    Dim i_PIC_DF_sel As Integer         'номер выбранной картинки и обведенной рамкой
    Dim s_PIC_DF_Name As String         'название файла выбраной картинки и обведенной рамкой

    ''' <summary>
    ''' A single shared ListViewItem can sit in only one ListView at a time. Adding this same
    ''' instance again while it is already in a list throws, so each row needs its own item.
    ''' </summary>
    Dim LVE_sub As New ListViewItem

    Dim i_Tmp As Integer

    ''' <summary>
    ''' Starts False until set.
    ''' </summary>
    Dim b_Edit_New As Boolean

End Class
