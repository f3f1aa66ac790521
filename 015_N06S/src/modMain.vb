Imports RenbeTix.Common

''' <summary>
''' The setup program's globals. clsMain.Main sets go_Program, go_User, go_FormStack, fMain and
''' fMenu before the main window opens; the wizard sets go_Company while it converts a company.
''' </summary>
Public Module modMain

    Public go_Program As RenbeTix.Common.cProgram
    Public go_Company As clsCo
    Public go_User As RenbeTix.Common.cUser
    Public go_FormStack As RenbeTix.Common.cFormStack

    Public fMain As frmMain
    Public fMenu As frmMenu

    ''' <summary>
    ''' Date delimiter of the open company's SQL: "#" for Jet, "'" for SQL Server.
    ''' </summary>
    Public DTCHAR As String = "#"

    ''' <summary>
    ''' Indexed by a company deduction's Id (0 to 280): True where that deduction is taken in the
    ''' pays being built. Every deduction is taken unless one is switched off.
    ''' </summary>
    Public gb_DedActive() As Boolean = Enumerable.Repeat(True, 281).ToArray()

    ''' <summary>
    ''' Old-to-new Id maps (clsConMdYr_OldEmRcIdToNewId) of employees, recipients and master
    ''' invoice items, filled by the conversions.
    ''' </summary>
    Public go_IdEmOldConvtAL As New ArrayList
    Public go_IdRcOldConvtAL As New ArrayList
    Public go_IdInvMstrOldConvtAL As New ArrayList

End Module
