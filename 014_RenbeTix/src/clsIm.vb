' Wraps one kind of data import, chosen by the ImIdentifier given to the constructor, which also
' fixes the settings section used by GetSetting and SaveSetting. The import methods check that the
' file exists, load it as XML with external resolution switched off, and then either pass the
' document and stored settings to the matching importer or give that importer a report holding
' only an error message. The legacy payroll kinds skip this step and pass the file spec straight
' to their own importers. ShowLog, ShowHelp and Title pick their report class, help topic or
' caption by the same identifier.
Imports System.Xml
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnumB

Public Class clsIm


  Private me_Identifier As ImIdentifier
  ''' <summary>
  ''' Settings section name, assigned only in the constructor; an identifier outside the five
  ''' handled cases leaves it Nothing.
  ''' </summary>
  Private ms_Section As String


#Region " Init. "
  Public Sub New(ByVal ae_Identifier As ImIdentifier)
    me_Identifier = ae_Identifier

    ' Determine the section for settings.
    Select Case me_Identifier
    ' Each import kind keeps its options under its own section, e.g. ImIdentifier.Tm reads and
    ' writes under "Import:Timesheet".
    Case ImIdentifier.Py_LegacyStandard
      ms_Section = "Import:Legacy - Standard"
    Case ImIdentifier.Py_LegacyAdvanced
      ms_Section = "Import:Legacy - Advanced"
    Case ImIdentifier.Py
      ms_Section = "Import:Payroll"
    Case ImIdentifier.Pa
      ms_Section = "Import:Form 1099"
    Case ImIdentifier.Tm
      ms_Section = "Import:Timesheet"
    End Select
  End Sub
#End Region


#Region " Settings "
  ''' <summary>
  ''' Values come back as strings, so callers convert them; PyImport, for example, turns "1" into
  ''' True with CBool.
  ''' </summary>
  Public Function GetSetting(ByVal as_Key As String, ByVal as_DefaultValue As String) As String
    Dim ls_Value As String

    ls_Value = go_Company.GetSetting(ms_Section, as_Key, as_DefaultValue)

    Return ls_Value
  End Function

  Public Sub SaveSetting(ByVal as_Key As String, ByVal as_Value As String)
    go_Company.SaveSetting(ms_Section, as_Key, as_Value)
  End Sub
#End Region


#Region " Import "
  Public Sub PyImport( _
      ByVal as_FileSpec As String, ByVal ad_PayDate As Date, _
      ByVal ad_Beginning As Date, ByVal ad_Ending As Date)

    ' Only the Py case parses XML and changes the cursor here; the legacy importers take the raw
    ' file spec and dates.
    Select Case me_Identifier
    Case ImIdentifier.Py_LegacyStandard
      Dim loImport As New clsIm_Legacy_PyStandard(as_FileSpec, ad_PayDate, ad_Beginning, ad_Ending)
      loImport.DoImport()
    Case ImIdentifier.Py_LegacyAdvanced
      Dim loImport As New clsIm_Legacy_PyAdvanced(as_FileSpec, ad_PayDate, ad_Beginning, ad_Ending)
      loImport.DoImport()
    Case ImIdentifier.Py
      Dim lx_Doc As XmlDocument
      Dim lb_OpenError As Boolean
      Dim lo_TextReader As XmlTextReader

      ' Start with the wait cursor.
      Cursor.Current = Cursors.WaitCursor

      ' Create an import report.
      Dim loReport As clsRpMC_ImLog.ImLogType
      loReport.MsgAL = New ArrayList
      loReport.Identifier = ImIdentifier.Py

      ' Open the file...
      lb_OpenError = False
      ' Checking existence first gives a missing file its own message instead of the generic parse
      ' failure below.
      If IO.File.Exists(as_FileSpec) = False Then
        ' The file doesn't exist...
        loReport.SimpleMsgOnly = True
        loReport.SimpleMsg = as_FileSpec & ControlChars.CrLf & ControlChars.CrLf
        loReport.SimpleMsg &= "This file doesn't exist.  Check the file name."
        lb_OpenError = True
      Else
        Try
          ' Open the Xml file.
          lx_Doc = New XmlDocument
          lo_TextReader = New XmlTextReader(as_FileSpec)
          ' With no resolver, the reader does not fetch external DTDs or entities that the file
          ' refers to.
          lo_TextReader.XmlResolver = Nothing
          lx_Doc.Load(lo_TextReader)
          lb_OpenError = False
        Catch loError As Exception
          loReport.SimpleMsgOnly = True
          loReport.SimpleMsg = as_FileSpec & ControlChars.CrLf & ControlChars.CrLf
          loReport.SimpleMsg &= "Unable to open the file." & ControlChars.CrLf & ControlChars.CrLf
          loReport.SimpleMsg &= "The file may not be a valid XML file."
          lb_OpenError = True
        Finally
          ' Runs whether Load succeeded or threw; the loaded document keeps its nodes after the
          ' reader is closed.
          If lo_TextReader IsNot Nothing Then
            lo_TextReader.Close()
          End If
        End Try
      End If

      ' Perform the import.
      Dim loImport As New clsIm_Payroll
      ' On failure the importer only receives the report with SimpleMsgOnly set, and DoImport is
      ' never called.
      If lb_OpenError = True Then
        loImport.SetReport(loReport)
      Else
        Dim leExistingDataOption As ImExistingRecordOption
        Dim lb_UseZeroNet As Boolean
        Dim lb_UseNegativeNet As Boolean

        ' Retrieve settings...
        leExistingDataOption = CInt(GetSetting("Existing Record Option", 1))
        ' CBool("1") gives True and CBool("0") gives False; stored text that is neither numeric
        ' nor "True"/"False" makes CBool throw.
        lb_UseZeroNet = CBool(GetSetting("Zero Net Pay Option", "1"))
        lb_UseNegativeNet = CBool(GetSetting("Negative Net Pay Option", "1"))

        loImport.DoImport(lx_Doc, ad_PayDate, ad_Beginning, ad_Ending, leExistingDataOption, lb_UseZeroNet, lb_UseNegativeNet)
      End If

      ' Back to the default cursor.
      Cursor.Current = Cursors.Default
    End Select
  End Sub

  ''' <summary>
  ''' Follows the same open-then-import flow as the Py branch of PyImport, but does not check
  ''' me_Identifier, so the settings come from whatever section this instance was built with.
  ''' </summary>
  Public Sub PaImport( _
      ByVal as_FileSpec As String, ByVal ad_PayDate As Date, _
      ByVal ad_Beginning As Date, ByVal ad_Ending As Date)
    Dim loReport As clsRpMC_ImLog.ImLogType
    Dim loImport As clsIm_Form1099
    Dim lx_Doc As XmlDocument
    Dim lb_OpenError As Boolean
    Dim lo_TextReader As XmlTextReader
    Dim lb_UseNegativeYTD As Boolean
    Dim lb_UseZeroYTD As Boolean
    Dim leExistingDataOption As ImExistingRecordOption

    ' Start with the wait cursor.
    Cursor.Current = Cursors.WaitCursor

    ' Create an error log.
    loReport.MsgAL = New ArrayList
    loReport.Identifier = ImIdentifier.Pa

    ' Open the file...
    lb_OpenError = False
    If IO.File.Exists(as_FileSpec) = False Then
      ' The file doesn't exist...
      loReport.SimpleMsgOnly = True
      loReport.SimpleMsg = as_FileSpec & ControlChars.CrLf & ControlChars.CrLf
      loReport.SimpleMsg &= "This file doesn't exist.  Check the file name."
      lb_OpenError = True
    Else
      Try
        ' Open the Xml file.
        lx_Doc = New XmlDocument
        lo_TextReader = New XmlTextReader(as_FileSpec)
        lo_TextReader.XmlResolver = Nothing
        lx_Doc.Load(lo_TextReader)
        lb_OpenError = False
      Catch loError As Exception
        loReport.SimpleMsgOnly = True
        loReport.SimpleMsg = as_FileSpec & ControlChars.CrLf & ControlChars.CrLf
        loReport.SimpleMsg &= "Unable to open the file." & ControlChars.CrLf & ControlChars.CrLf
        loReport.SimpleMsg &= "The file may not be a valid XML file."
        lb_OpenError = True
      Finally
        If lo_TextReader IsNot Nothing Then
          lo_TextReader.Close()
        End If
      End Try
    End If

    ' Perform the import.
    loImport = New clsIm_Form1099
    If lb_OpenError = True Then
      loImport.SetReport(loReport)
    Else
      ' Retrieve settings...
      leExistingDataOption = CInt(GetSetting("Existing Record Option", 1))
      ' Reads the same key names as the payroll import, but from this instance's section, and
      ' passes them as the zero and negative YTD flags.
      lb_UseZeroYTD = CBool(GetSetting("Zero Net Pay Option", "1"))
      lb_UseNegativeYTD = CBool(GetSetting("Negative Net Pay Option", "1"))

      loImport.DoImport(lx_Doc, ad_PayDate, ad_Beginning, ad_Ending, leExistingDataOption, lb_UseZeroYTD, lb_UseNegativeYTD)
    End If

    ' Back to the default cursor.
    Cursor.Current = Cursors.Default
  End Sub

  ''' <summary>
  ''' Takes no dates; the timesheet importer receives only the document and one option.
  ''' </summary>
  Public Sub TmImport(ByVal as_FileSpec As String)
    Dim loReport As clsRpMC_ImLog.ImLogType
    Dim loImport As clsIm_Timesheet
    Dim lx_Doc As XmlDocument
    Dim lb_OpenError As Boolean
    Dim lo_TextReader As XmlTextReader

    ' Start with the wait cursor.
    Cursor.Current = Cursors.WaitCursor

    ' Create an error log.
    loReport.MsgAL = New ArrayList
    loReport.Identifier = ImIdentifier.Tm

    ' Open the file...
    lb_OpenError = False
    If IO.File.Exists(as_FileSpec) = False Then
      ' The file doesn't exist...
      loReport.SimpleMsgOnly = True
      loReport.SimpleMsg = as_FileSpec & ControlChars.CrLf & ControlChars.CrLf
      loReport.SimpleMsg &= "This file doesn't exist.  Check the file name."
      lb_OpenError = True
    Else
      Try
        ' Open the Xml file.
        lx_Doc = New XmlDocument
        lo_TextReader = New XmlTextReader(as_FileSpec)
        lo_TextReader.XmlResolver = Nothing
        lx_Doc.Load(lo_TextReader)
        lb_OpenError = False
      Catch loError As Exception
        loReport.SimpleMsgOnly = True
        loReport.SimpleMsg = as_FileSpec & ControlChars.CrLf & ControlChars.CrLf
        loReport.SimpleMsg &= "Unable to open the file." & ControlChars.CrLf & ControlChars.CrLf
        loReport.SimpleMsg &= "The file may not be a valid XML file."
        lb_OpenError = True
      Finally
        If lo_TextReader IsNot Nothing Then
          lo_TextReader.Close()
        End If
      End Try
    End If

    ' Perform the import.
    loImport = New clsIm_Timesheet
    If lb_OpenError = True Then
      loImport.SetReport(loReport)
    Else
      ' Defaults to "1", so when nothing has been saved, CBool makes this True.
      Dim lb_SkipOnExisting As Boolean

      ' Retrieve settings...
      lb_SkipOnExisting = CBool(GetSetting("Skip on Existing Data", "1"))

      ' lx_Doc is only reached here when Load completed without an exception.
      loImport.DoImport(lx_Doc, lb_SkipOnExisting)
    End If

    ' Back to the default cursor.
    Cursor.Current = Cursors.Default
  End Sub
#End Region


#Region " Show Log "
  ''' <summary>
  ''' Calls the Shared ShowReport of the importer matching the identifier, so no importer instance
  ''' is needed here.
  ''' </summary>
  Public Sub ShowLog()

    Select Case me_Identifier
    Case ImIdentifier.Py_LegacyStandard
      clsIm_Legacy_PyStandard.ShowReport()
    Case ImIdentifier.Py_LegacyAdvanced
      clsIm_Legacy_PyAdvanced.ShowReport()
    Case ImIdentifier.Py
      clsIm_Payroll.ShowReport()
    Case ImIdentifier.Pa
      clsIm_Form1099.ShowReport()
    Case ImIdentifier.Tm
      clsIm_Timesheet.ShowReport()
    End Select

  End Sub
#End Region


#Region " Help "
  ''' <summary>
  ''' Opens a help topic over fMain, using a topic key tied to each identifier; any other identifier
  ''' shows nothing.
  ''' </summary>
  Public Sub ShowHelp()

    Select Case me_Identifier
    Case ImIdentifier.Py_LegacyStandard
      cGenB.ShowHelpTopic(fMain, "ImPy_LegacyStandard")
    Case ImIdentifier.Py_LegacyAdvanced
      cGenB.ShowHelpTopic(fMain, "ImPy_LegacyAdvanced")
    Case ImIdentifier.Py
      cGenB.ShowHelpTopic(fMain, "ImPy")
    Case ImIdentifier.Pa
      cGenB.ShowHelpTopic(fMain, "ImPa")
    Case ImIdentifier.Tm
      cGenB.ShowHelpTopic(fMain, "ImTm")
    End Select

  End Sub
#End Region


#Region " Properties "
  Public Property Identifier() As ImIdentifier
    Get
      Identifier = me_Identifier
    End Get

    Set(ByVal aeValue As ImIdentifier)
      ' Changing the identifier affects the dispatch in ShowLog, ShowHelp, Title and PyImport, but
      ' settings still use the section chosen in the constructor.
      me_Identifier = aeValue
    End Set
  End Property

  ''' <summary>
  ''' Caption chosen by the identifier; an identifier outside these cases returns Nothing.
  ''' </summary>
  Public ReadOnly Property Title() As String
    Get
      Dim ls_Title As String

      Select Case me_Identifier
      Case ImIdentifier.Py_LegacyStandard
        ls_Title = "Payroll Data - Standard"
      Case ImIdentifier.Py_LegacyAdvanced
        ls_Title = "Payroll Data - Advanced"
      Case ImIdentifier.Py
        ls_Title = "Payroll Data"
      Case ImIdentifier.Pa
        ls_Title = "Form 1099 Data"
      Case ImIdentifier.Tm
        ls_Title = "Timesheet Data"
      End Select

      Title = ls_Title
    End Get
  End Property
#End Region


End Class
