' Declares the state that the rest of the wizard form class works on. It holds five integer
' arrays, strings for the help topic and the current page, converter and old-company objects, an
' OleDb connection, a saved location and size, and two flags. The controls are panels that group
' labels, radio buttons, text boxes, a link label, picture boxes and a progress bar. They are
' declared WithEvents, so methods with Handles clauses receive their events. No methods appear
' here, so this code imposes no call order.
Imports System.Data.SqlClient.SqlConnection

Imports DBPGMR = RenbeTix.Database.Programmer

Imports System.Data.DataSet
Imports System.Data.DataRow
Imports System.Data.DataTable
Imports System.Collections.Specialized.NameValueCollection
Imports System.Data.OleDb
Imports RenbeTix


Partial Public Class frmWizard
    Inherits System.Windows.Forms.Form


#Region "Vars and Constructor"

    ''' <summary>
    ''' Arrays declared without bounds stay Nothing until assigned, so code reading these five
    ''' arrays must assign or ReDim them first, or guard against Nothing.
    ''' </summary>
    Private mi_IdCoIncNew() As Integer
    Private mi_IdCoDedNew() As Integer
    Private mi_IdCoLvNew() As Integer
    Private mi_IdCoCmpNew() As Integer
    Private mi_IdCoTaxNew() As Integer

    ''' <summary>
    ''' Both strings start as Nothing rather than empty, so comparisons should allow for an unset
    ''' page or topic.
    ''' </summary>
    Private ms_HelpTopic As String
    Private ms_CurrentPage As String
    ''' <summary>
    ''' Object references start as Nothing, and this one must be created before its members are
    ''' used.
    ''' </summary>
    Private mo_Converter As clsConverter

    Private mo_OldCompany As clsOldCompany
    ''' <summary>
    ''' The connection is a class-wide field, so one connection is shared by every method that uses
    ''' it, and it must be opened before any command runs on it.
    ''' </summary>
    Private mo_OldCNN As System.Data.OleDb.OleDbConnection
    ''' <summary>
    ''' Assigning a new control to any WithEvents field moves its Handles bindings to the new
    ''' control, and setting it to Nothing stops those events.
    ''' </summary>
    Friend WithEvents lblSQLCoSetup_Title As System.Windows.Forms.Label
    Friend WithEvents lblSQLCoSetup As System.Windows.Forms.Label
    Friend WithEvents pnlDone As System.Windows.Forms.Panel
    Friend WithEvents lblDone_Verbiage As System.Windows.Forms.Label
    Friend WithEvents lblDone_Title As System.Windows.Forms.Label
    Friend WithEvents lblDone As System.Windows.Forms.Label
    Friend WithEvents txtCoConvert As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Radio buttons that share a parent container uncheck one another automatically, so the panel
    ''' each button sits in decides which choices exclude each other.
    ''' </summary>
    Friend WithEvents rdoInactive_Active As System.Windows.Forms.RadioButton
    Friend WithEvents rdoArchive_Inactive As System.Windows.Forms.RadioButton
    Friend WithEvents rdoArchive_Active As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' A ProgressBar defaults to a range of 0 to 100, so values set on it must stay within its
    ''' Minimum and Maximum or an exception is thrown.
    ''' </summary>
    Friend WithEvents prgJETMakeDatabase As System.Windows.Forms.ProgressBar
    Friend WithEvents pnlJETMakeDatabase_Progress As System.Windows.Forms.Panel
    Friend WithEvents lblJETMakeDatabase_Progress As System.Windows.Forms.Label
    Friend WithEvents lnkCoConvert As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlProgram As System.Windows.Forms.Panel
    Friend WithEvents lblProgram_Verbiage As System.Windows.Forms.Label
    Friend WithEvents lblProgram As System.Windows.Forms.Label
    Friend WithEvents lblProgram_Title As System.Windows.Forms.Label
    Friend WithEvents rdoProgram_Solvino As System.Windows.Forms.RadioButton

    Friend WithEvents rdoProgram_Nemesis As System.Windows.Forms.RadioButton
    Friend WithEvents lblProgram_SolvinoDetected As System.Windows.Forms.Label
    Friend WithEvents lblProgram_NemesisDetected As System.Windows.Forms.Label
    Friend WithEvents pnlOldCommonDatabase As System.Windows.Forms.Panel
    Friend WithEvents lblOldCommonDatabase_Verbiage As System.Windows.Forms.Label
    Friend WithEvents lblOldCommonDatabase_Title As System.Windows.Forms.Label
    Friend WithEvents lblOldCommonDatabase As System.Windows.Forms.Label
    Friend WithEvents rdoOldCommonDatabase_JET As System.Windows.Forms.RadioButton
    Friend WithEvents pnlOldCommonDatabase_JET As System.Windows.Forms.Panel
    Friend WithEvents rdoOldCommonDatabase_SQL As System.Windows.Forms.RadioButton
    Friend WithEvents pnlOldCommonDatabase_SQL As System.Windows.Forms.Panel
    Friend WithEvents lblOldCommonDatabase_JETFile As System.Windows.Forms.Label
    Friend WithEvents txtOldCommonDatabase_JETFile As System.Windows.Forms.TextBox
    Friend WithEvents pnlJETCopyDatabase As System.Windows.Forms.Panel
    Friend WithEvents lblJETCopyDatabase_Verbiage As System.Windows.Forms.Label
    Friend WithEvents lblJETCopyDatabase_Title As System.Windows.Forms.Label
    Friend WithEvents lblJETCopyDatabase As System.Windows.Forms.Label
    Friend WithEvents rdoJETCopyDatabase_UseExisting As System.Windows.Forms.RadioButton
    Friend WithEvents rdoJETCopyDatabase_Delete As System.Windows.Forms.RadioButton
    Friend WithEvents picStart As System.Windows.Forms.PictureBox
    Friend WithEvents picSolvino As System.Windows.Forms.PictureBox
    Friend WithEvents picNemesis As System.Windows.Forms.PictureBox
    Friend WithEvents btnOldCommonDatabase_JETFile As System.Windows.Forms.Button
    Friend WithEvents lblOldCommonDatabase_SQLServer As System.Windows.Forms.Label
    Friend WithEvents txtOldCommonDatabase_SQLServer As System.Windows.Forms.TextBox
    Friend WithEvents rdoOldCommonDatabase_SQLUseWindows As System.Windows.Forms.RadioButton
    Friend WithEvents rdoOldCommonDatabase_SQLUsePassword As System.Windows.Forms.RadioButton
    Friend WithEvents pnlOldCommonDatabase_SQLPassword As System.Windows.Forms.Panel
    Friend WithEvents lblOldCommonDatabase_SQLUserName As System.Windows.Forms.Label
    Friend WithEvents txtOldCommonDatabase_SQLUserName As System.Windows.Forms.TextBox
    Friend WithEvents txtOldCommonDatabase_SQLPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblOldCommonDatabase_SQLPassword As System.Windows.Forms.Label
    Friend WithEvents pnlSQLCopyDatabase As System.Windows.Forms.Panel
    Friend WithEvents rdoSQLCopyDatabase_Delete As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSQLCopyDatabase_UseExisting As System.Windows.Forms.RadioButton
    Friend WithEvents lblSQLCopyDatabase_Verbiage As System.Windows.Forms.Label
    Friend WithEvents lblSQLCopyDatabase_Title As System.Windows.Forms.Label
    Friend WithEvents lblSQLCopyDatabase As System.Windows.Forms.Label

    ''' <summary>
    ''' Point and Size are structures, so these fields hold copies, and changing the form afterward
    ''' does not change them. Both start at zero.
    ''' </summary>
    Private mo_location As System.Drawing.Point
    Private mo_Size As System.Drawing.Size
    ''' <summary>
    ''' Both flags start False until some code sets them.
    ''' </summary>
    Private mb_ShowMdYrInfo As Boolean
    Private mb_DoMdYrConversion As Boolean
#End Region

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

End Class
