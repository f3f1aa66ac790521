Imports RenbeTix.Support
Imports RenbeTix.Check

Public Class clsConSolvino_Common

#Region "Settings"
    ''' <summary>
    ''' Copies two program-level values. The company list sort order is always written, read with
    ''' "1" as the default argument. The registration block is written only when the old file has a
    ''' Control value.
    ''' </summary>
    Public Shared Sub Settings(ByVal ao_Converter As clsConverter)
        ' The common file path is the folder, "\S", the two-character year and ".cmn"; for
        ' example, folder "C:\Old" with year "09" gives "C:\Old\S09.cmn".
        Dim ls_File As String = ao_Converter.OLD_CommonFolder & "\S" & ao_Converter.OLD_Year2 & ".cmn"
        Dim ls_Value As String

        '--Company List Sort Order
        ls_Value = fs_file_cmnRead("Sort Options", "Company List", "1", ls_File)
        go_Program.SaveSetting("Program", "Company Sort", ls_Value)

        '--Registration 
        ls_Value = fs_file_cmnRead("Program", "Control", "", ls_File)
        ' An empty Control value writes nothing, so Authorization, System Password and Control
        ' keep whatever values they already had; any non-empty value sets all three together.
        If ls_Value <> "" Then
            go_Program.SaveSetting("Program", "Authorization", "2")
            go_Program.SaveSetting("Program", "System Password", "True")
            go_Program.SaveSetting("Program", "Control", ls_Value)
        End If

    End Sub
#End Region

#Region "MMSubmitter"
    ''' <summary>
    ''' Copies each "US Mag Media" entry of the common file to the "Mag Media Submitter" settings
    ''' group, mostly one to one under shorter key names. The Is Foreign flag, notification method
    ''' and preparer code are derived or remapped on the way.
    ''' </summary>
    Public Shared Sub MMSubmitter(ByVal ao_Converter As clsConverter)
        Dim ls_Value, ls_Notification, ls_PrepCode As String

        ' Same S<year>.cmn path as Settings; every read in this method uses it.
        Dim ls_File As String = ao_Converter.OLD_CommonFolder & "\S" & ao_Converter.OLD_Year2 & ".cmn"
        '--Submitter Name
        ls_Value = fs_file_cmnRead("US Mag Media", "Submitter Name", "", ls_File)
        go_Program.SaveSetting("Mag Media Submitter", "Name", ls_Value)

        '--Submitter PIN
        ls_Value = fs_file_cmnRead("US Mag Media", "Submitter PIN Number", "", ls_File)
        go_Program.SaveSetting("Mag Media Submitter", "PIN", ls_Value)

        '--Submitter PIN
        ls_Value = fs_file_cmnRead("US Mag Media", "Submitter PIN Number", "", ls_File)
        go_Program.SaveSetting("Mag Media Submitter", "PIN", ls_Value)

        '--Submitter User FEIN
        ls_Value = fs_file_cmnRead("US Mag Media", "Submitter Federal EIN", "", ls_File)
        go_Program.SaveSetting("Mag Media Submitter", "FEIN", ls_Value)

        '--Submitter Location Address
        ls_Value = fs_file_cmnRead("US Mag Media", "Submitter Location Address", "", ls_File)
        go_Program.SaveSetting("Mag Media Submitter", "Location", ls_Value)

        '--Submitter Delivery Address
        ls_Value = fs_file_cmnRead("US Mag Media", "Submitter Delivery Address", "", ls_File)
        go_Program.SaveSetting("Mag Media Submitter", "Delivery", ls_Value)

        '--Submitter City
        ls_Value = fs_file_cmnRead("US Mag Media", "Submitter City", "", ls_File)
        go_Program.SaveSetting("Mag Media Submitter", "City", ls_Value)

        '--Submitter State
        ls_Value = fs_file_cmnRead("US Mag Media", "Submitter State", "", ls_File)
        go_Program.SaveSetting("Mag Media Submitter", "State", ls_Value)

        '--Submitter Postal Code
        ls_Value = fs_file_cmnRead("US Mag Media", "Submitter Postal Code", "", ls_File)
        go_Program.SaveSetting("Mag Media Submitter", "Postal Code", ls_Value)

        '--Submitter Country Code
        ls_Value = fs_file_cmnRead("US Mag Media", "Submitter Country Code", "", ls_File)
        go_Program.SaveSetting("Mag Media Submitter", "Country Code", ls_Value)
        ' Is Foreign is derived rather than read: any country code with a non-blank character
        ' gives "1", and an empty or all-space code gives "0". For example, " " trims to length 0
        ' and gives "0".
        If ls_Value.Trim.Length > 0 Then
            go_Program.SaveSetting("Mag Media Submitter", "Is Foreign", "1")
        Else
            go_Program.SaveSetting("Mag Media Submitter", "Is Foreign", "0")
        End If

        '--Contact Name
        ls_Value = fs_file_cmnRead("US Mag Media", "Contact Name", "", ls_File)
        go_Program.SaveSetting("Mag Media Submitter", "Contact", ls_Value)

        '--Contact Telephone
        ls_Value = fs_file_cmnRead("US Mag Media", "Contact Telephone", "", ls_File)
        go_Program.SaveSetting("Mag Media Submitter", "Telephone", ls_Value)

        '--Contact Extension
        ls_Value = fs_file_cmnRead("US Mag Media", "Contact Extension", "", ls_File)
        go_Program.SaveSetting("Mag Media Submitter", "Extension", ls_Value)

        '--Contact EMail
        ls_Value = fs_file_cmnRead("US Mag Media", "Contact EMail", "", ls_File)
        go_Program.SaveSetting("Mag Media Submitter", "Email", ls_Value)

        '--Contact FAX
        ls_Value = fs_file_cmnRead("US Mag Media", "Contact FAX", "", ls_File)
        go_Program.SaveSetting("Mag Media Submitter", "FAX", ls_Value)

        '--Prefered Method
        ls_Notification = fs_file_cmnRead("US Mag Media", "Prefered Method", "1", ls_File)
        ' The old notification code is remapped: "0" becomes "1" (FAX). Every other value,
        ' including the "1" default argument, becomes "2" (EMail).
        If ls_Notification = "0" Then
            ls_Value = CStr(1)   '-- FAX
        Else
            ls_Value = CStr(2)   '-- EMail
        End If
        go_Program.SaveSetting("Mag Media Submitter", "Notification", ls_Value)

        ' Old preparer codes "0" to "4" are shifted up by one to "1" to "5". A code outside that
        ' range matches no branch, so ls_Value still holds the notification value set just above
        ' ("1" or "2") and that is what gets saved.
        ls_PrepCode = fs_file_cmnRead("US Mag Media", "Preparer Code", "1", ls_File)
        If ls_PrepCode = "0" Then
            ls_Value = CStr(1)  '-- Self
        ElseIf ls_PrepCode = "1" Then
            ls_Value = CStr(2)  '-- ERO
        ElseIf ls_PrepCode = "2" Then
            ls_Value = CStr(3)  '-- Online Filer
        ElseIf ls_PrepCode = "3" Then
            ls_Value = CStr(4)  '-- Transmitter
        ElseIf ls_PrepCode = "4" Then
            ls_Value = CStr(5)  '-- Intermediate Service Providor
        End If
        go_Program.SaveSetting("Mag Media Submitter", "Preparer Code", ls_Value)

        '--Resubmission
        ls_Value = fs_file_cmnRead("US Mag Media", "Resubmission", "0", ls_File)
        go_Program.SaveSetting("Mag Media Submitter", "Is Resubmission", ls_Value)

        '--Resubmission TLCN
        ls_Value = fs_file_cmnRead("US Mag Media", "Resubmission TLCN", "", ls_File)
        ' The old resubmission TLCN value is stored under the key "WFID".
        go_Program.SaveSetting("Mag Media Submitter", "WFID", ls_Value)

        '--FL Agent ID Number
        ls_Value = fs_file_cmnRead("US Mag Media", "FL Agent ID NUmber", "", ls_File)
        go_Program.SaveSetting("Mag Media Submitter", "FL Agent Id", ls_Value)
    End Sub
#End Region

#Region "DDOriginators"
    ''' <summary>
    ''' Reads Originator Count from the Direct Deposit section and walks Org1 to OrgN, saving one
    ''' clsDDOrg per slot whose originator name is not blank. A count of "0" saves nothing, and a
    ''' non-numeric count throws at CInt. It returns "done" whenever the loop completes.
    ''' </summary>
    Public Shared Function DDOriginators(ByVal ao_Converter As clsConverter) As String
        Dim ls_File As String = ao_Converter.OLD_CommonFolder & "\S" & ao_Converter.OLD_Year2 & ".cmn"
        Dim lintCnt, lintLastOrg As Integer
        lintLastOrg = CInt(fs_file_cmnRead("Direct Deposit", "Originator Count", "0", ls_File))
        Dim ls_ODFSpec As String
        Dim ldd_Temp As clsDDOrg

        ' The loop bound is read once; slots with a blank name are skipped, so saved SId values
        ' keep the old slot numbers and can have gaps, e.g. count 3 with Org2 blank saves SId 1
        ' and 3.
        For lintCnt = 1 To lintLastOrg
            'get all value before add to tables
            ls_ODFSpec = fs_file_cmnRead("Direct Deposit", "Org" & lintCnt & " Originator Name", "", ls_File)
            ' Only the name decides whether a slot is imported; a slot with ACH or EIN data but no
            ' name is dropped.
            If ls_ODFSpec.Trim <> "" Then
                ldd_Temp = New clsDDOrg
                ldd_Temp.SId = lintCnt
                ldd_Temp.OriginatorName = fs_file_cmnRead("Direct Deposit", "Org" & lintCnt & " Originator Name", "", ls_File)
                ldd_Temp.OriginatorACH = fs_file_cmnRead("Direct Deposit", "Org" & lintCnt & " Originator ACH", "", ls_File)
                ldd_Temp.OriginatorFEIN = fs_file_cmnRead("Direct Deposit", "Org" & lintCnt & " Originator EIN", "", ls_File)
                ldd_Temp.DestinationName = fs_file_cmnRead("Direct Deposit", "Org" & lintCnt & " Destination Name", "", ls_File)
                ldd_Temp.DestinationACH = fs_file_cmnRead("Direct Deposit", "Org" & lintCnt & " Destination ACH", "", ls_File)
                ' File Name is read with "A:\ACHTRANS" as the default argument instead of an empty
                ' string.
                ldd_Temp.DDFileSpec = fs_file_cmnRead("Direct Deposit", "Org" & lintCnt & " File Name", "A:\ACHTRANS", ls_File)
                ' The old option value is shifted up by one before the cast to DDOriginatorOption,
                ' so "0" becomes 1 and "2" becomes 3. CByte throws for an old value below -1 or
                ' above 254, and CInt throws for non-numeric text.
                ldd_Temp.OriginatorOption = CType(CByte(CInt(fs_file_cmnRead("Direct Deposit", "Org" & lintCnt & " Originator Option", "0", ls_File)) + 1), cEnumB.DDOriginatorOption)
                ' CBool on a string accepts "True"/"False" or numeric text, so "0" gives False and
                ' "1" gives True; any other text throws InvalidCastException and stops the
                ' remaining slots.
                ldd_Temp.UseHeaderFile = CBool(fs_file_cmnRead("Direct Deposit", "Org" & lintCnt & " Use Header", "0", ls_File))
                ldd_Temp.HeaderFileSpec = fs_file_cmnRead("Direct Deposit", "Org" & lintCnt & " Header File", "", ls_File)

                ' Each originator is saved as soon as it is built, so an exception in a later slot
                ' leaves the earlier ones saved.
                ldd_Temp.Save(go_Program.Connection)
            End If
        Next

        Return "done"
    End Function
#End Region
#Region "CheckStyles"
    ''' <summary>
    ''' For each "U*.sck" file, builds one cCkStyle. Each comma-separated line is a header (first
    ''' field 1: title in field 3, MICR flag in field 4) or a positioned item (first field 100 or
    ''' more: item code, X, Y). Lines with an empty first field and codes 2 to 99 are ignored. A
    ''' non-numeric first field throws. Items are sorted by Y and grouped into blocks, and only
    ''' styles with three blocks or fewer are saved.
    ''' </summary>
    Public Shared Function CheckStyles(ByVal ao_Converter As clsConverter) As String
        Dim lal_sckFile As New ArrayList
        Dim lal_Block As New ArrayList
        Dim ls_Temp As String
        Dim lck_Block As cCkBlock
        Dim lck_Style As cCkStyle
        Dim lobj_Temp, lsck_Temp As clsSckFile
        Dim ldir_Dir As New IO.DirectoryInfo(ao_Converter.OLD_CommonFolder)
        Dim len_CkBlk As cEnumB.CkBlock
        Dim lfinf_File As IO.FileInfo
        Dim lfinf_Files() As IO.FileInfo = ldir_Dir.GetFiles("U*.sck")
        Dim lintLineNr As Integer
        Dim lsrd_Reader As IO.StreamReader
        Dim las_BrkDwn() As String
        ' lal_sckFile is cleared per file but lal_Block is replaced per block, so items never
        ' carry from one style into the next.
        For Each lfinf_File In lfinf_Files
            lal_sckFile.Clear()
            las_BrkDwn = Nothing
            lsrd_Reader = New IO.StreamReader(lfinf_File.FullName)
            lck_Style = New cCkStyle
            ' The style id is the first five characters of the file name; the "U*.sck" pattern
            ' guarantees at least five, e.g. "U0012.sck" gives "U0012" and "U.sck" gives "U.sck".
            lck_Style.SStyle = lfinf_File.Name.Substring(0, 5).Trim
            While lsrd_Reader.Peek >= 0
                ls_Temp = lsrd_Reader.ReadLine
                las_BrkDwn = ls_Temp.Split(CChar(","))
                If las_BrkDwn(0).Length > 0 Then
                    ' The header line sets Title and IsMICR; if a file has several lines starting
                    ' with 1, the last one wins.
                    If CInt(las_BrkDwn(0)) = 1 Then
                        lck_Style.Title = las_BrkDwn(2).Trim
                        lck_Style.IsMICR = CBool(las_BrkDwn(3))
                    ElseIf CInt(las_BrkDwn(0)) >= 100 Then
                        ' Fields 2 and 3 become the item's X and Y; the constructor fixes its
                        ' Pairs, YMatch, Block and BlockKing from the item code.
                        lsck_Temp = New clsSckFile(CInt(las_BrkDwn(0)), CInt(las_BrkDwn(1)), CInt(las_BrkDwn(2)))
                        lal_sckFile.Add(lsck_Temp)
                    End If
                End If
            End While
            ' Sorting uses clsSckFile.CompareTo, which orders by Y only, so blocks are started
            ' from the topmost unprocessed item downwards and items sharing a Y can come in any
            ' order.
            lal_sckFile.Sort()
            lal_sckFile.TrimToSize()
            For Each lsck_Temp In lal_sckFile
                ' Each unprocessed item in Y order leads a new block, and its own Block value is
                ' the starting block type.
                If Not lsck_Temp.Processed Then
                    lal_Block = New ArrayList
                    len_CkBlk = lsck_Temp.Block
                    ' The line offset used for element Y positions depends on how many blocks the
                    ' style already has: the first block uses Slot0, the second Slot1, the third
                    ' Slot2. From the fourth block on, no case matches and the previous offset is
                    ' reused, but such a style is not saved.
                    Select Case lck_Style.BlockAL.Count
                        Case 0
                            lintLineNr = lck_Style.Slot0
                        Case 1
                            lintLineNr = lck_Style.Slot1
                        Case 2
                            lintLineNr = lck_Style.Slot2
                    End Select
                    For Each lobj_Temp In lal_sckFile
                        ' An item joins the leader's block when its code is in the leader's Pairs,
                        ' it is still unprocessed, and its Y agrees with the leader's rule. With
                        ' YMatch it must share the leader's Y; without it, it must lie on a
                        ' different Y. So for a non-YMatch leader such as 100, the leader itself
                        ' and anything on its own row are not taken in this pass and stay
                        ' unprocessed.
                        If lsck_Temp.Pairs.Contains(lobj_Temp.Item) And Not lobj_Temp.Processed And ((lsck_Temp.YMatch And lsck_Temp.Y = lobj_Temp.Y) Or (Not lsck_Temp.YMatch And lsck_Temp.Y <> lobj_Temp.Y)) Then
                            lobj_Temp.Element_In_Block(lal_Block, lintLineNr)
                            lobj_Temp.Processed = True
                            ' A member flagged BlockKing overrides the block type; if several
                            ' kings join, the last one in sorted order decides. For example, a 100
                            ' leader that gathers a 202 item makes the block AmountUS.
                            If lobj_Temp.BlockKing Then
                                len_CkBlk = lobj_Temp.Block
                            End If
                        End If
                    Next
                    lck_Block = New cCkBlock(len_CkBlk)
                    ' The element list is cloned into the block, and Slot is the block's
                    ' zero-based index before it is added, so the first block gets Slot 0.
                    lck_Block.ElementAL = CType(lal_Block.Clone, ArrayList)
                    lck_Block.Slot = lck_Style.BlockAL.Count
                    lck_Style.BlockAL.Add(lck_Block)
                End If
            Next
            ' Styles that produced more than three blocks are dropped without saving.
            If lck_Style.BlockAL.Count <= 3 Then
                lck_Style.Save(go_Program.Connection)
            End If
        Next
    End Function
#End Region

#Region "InvoiceDB"
    ''' <summary>
    ''' Builds the service bureau invoice defaults from the common file and always saves the object.
    ''' A non-blank Include Invoice Memo value imports memo, terms, last invoice number and address.
    ''' Otherwise only the address is imported when the name or Address1 is present. If neither
    ''' holds, the defaults are saved as the constructor left them.
    ''' </summary>
    Public Shared Function DefaultInvoice(ByVal ao_Converter As clsConverter) As String
        Dim lobj_THDefault As clsDefOptSerBur
        Dim lconn_Open As OleDb.OleDbConnection = go_Program.Connection

        Try
            Dim ls_Temp, ls_Temp1 As String
            lobj_THDefault = New clsDefOptSerBur(lconn_Open)
            Dim ls_File As String = ao_Converter.OLD_CommonFolder & "\S" & ao_Converter.OLD_Year2 & ".cmn"
            ls_Temp = fs_file_cmnRead("Service Bureau", "Include Invoice Memo", "", ls_File)

            ls_Temp1 = fs_file_cmnRead("Service Bureau", "Name", "", ls_File)
            Dim ls_Address1 As String = fs_file_cmnRead("Service Bureau", "Address1", "", ls_File)
            ' The memo flag's presence, not its value, selects the full import; a value of "False"
            ' still takes this branch and then sets IncludeMemo to False.
            If ls_Temp.Trim <> "" Then
                ' CBool throws on text that is neither a boolean word nor a number, and the
                ' exception reaches the caller through the rethrow below.
                lobj_THDefault.IncludeMemo = CBool(fs_file_cmnRead("Service Bureau", "Include Invoice Memo", "", ls_File))
                lobj_THDefault.InvMemo = fs_file_cmnRead("Service Bureau", "Invoice Memo", "", ls_File)
                ls_Temp = fs_file_cmnRead("Service Bureau", "Include Invoice Terms", "", ls_File)
                ' IncludeTerms is assigned only when the key has a value; otherwise it keeps the
                ' value set by the clsDefOptSerBur constructor.
                If ls_Temp.Trim <> "" Then
                    lobj_THDefault.IncludeTerms = CBool(fs_file_cmnRead("Service Bureau", "Include Invoice Terms", "", ls_File))
                End If
                lobj_THDefault.InvTerms = fs_file_cmnRead("Service Bureau", "Invoice Terms", "", ls_File)
                lobj_THDefault.GlbInvNum = fs_file_cmnRead("Service Bureau", "Last Invoice", "", ls_File)
                lobj_THDefault.SerBurName = fs_file_cmnRead("Service Bureau", "Name", "", ls_File)
                lobj_THDefault.Street1 = fs_file_cmnRead("Service Bureau", "Address1", "", ls_File)
                lobj_THDefault.Street2 = fs_file_cmnRead("Service Bureau", "Address2", "", ls_File)
                lobj_THDefault.City = fs_file_cmnRead("Service Bureau", "City", "", ls_File)
                lobj_THDefault.State = fs_file_cmnRead("Service Bureau", "State", "", ls_File)
                lobj_THDefault.Postal = fs_file_cmnRead("Service Bureau", "Postal Code", "", ls_File)
            ElseIf ls_Temp1.Trim <> "" Or ls_Address1 <> "" Then
                lobj_THDefault.SerBurName = fs_file_cmnRead("Service Bureau", "Name", "", ls_File)
                lobj_THDefault.Street1 = fs_file_cmnRead("Service Bureau", "Address1", "", ls_File)
                lobj_THDefault.Street2 = fs_file_cmnRead("Service Bureau", "Address2", "", ls_File)
                lobj_THDefault.City = fs_file_cmnRead("Service Bureau", "City", "", ls_File)
                lobj_THDefault.State = fs_file_cmnRead("Service Bureau", "State", "", ls_File)
                lobj_THDefault.Postal = fs_file_cmnRead("Service Bureau", "Postal Code", "", ls_File)
            End If

            ' A failure while reading or saving reaches the caller, and the defaults are not saved.
            lobj_THDefault.Save(lconn_Open)
        Catch ex As Exception
            Throw
        End Try

        Return "done"
    End Function
    ''' <summary>
    ''' Imports the old invoice master items, appends the fixed carry-forward items, then imports
    ''' the default invoice items. Errors after the delete step reach the caller.
    ''' </summary>
    Public Shared Function InvoiceDB(ByVal ao_Converter As clsConverter) As String

        Dim lconn_Read, lconn_Open As OleDb.OleDbConnection
        Dim lcmm_Read As OleDb.OleDbCommand
        Dim ldat_Adapt As OleDb.OleDbDataAdapter
        Dim locb_Builder As OleDb.OleDbCommandBuilder
        Dim lint_Row As Integer
        Dim lobj_TempMstItm As clsMasInvItm
        Dim lobj_TempDefItm As clsDefInvItm
        Dim lobj_IdNewOld As clsConMdYr_OldEmRcIdToNewId
        Dim lrow_Cur As DataRow
        Dim ldtbl_Data As New DataTable
        Dim strMstTtl, lstrConnectionString As String

        ' The id map is cleared before the file check, so when no .inv file exists the map is left
        ' empty and later lookups find nothing.
        modMain.go_IdInvMstrOldConvtAL.Clear()
        Dim lfle_Exists As New System.IO.FileInfo(ao_Converter.OLD_CommonFolder & "\S" & ao_Converter.OLD_Year2 & ".inv")

        '--Check for existance of inv file
        If Not lfle_Exists.Exists Then
            ' A missing .inv file returns Nothing rather than "done", which lets a caller tell
            ' that no invoice data was imported.
            Return Nothing
        End If

        'delete current record in default invoice table.
        Try
            lconn_Open = go_Program.Connection
            lconn_Open.Open()
            lcmm_Read = New OleDb.OleDbCommand
            lcmm_Read.Connection = lconn_Open
            lcmm_Read.CommandText = "DELETE FROM aDefInvItmSetup"
            lcmm_Read.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
            'close connection back up.
            If lconn_Open.State = ConnectionState.Open Then lconn_Open.Close()
        End Try

        'get connection to inv db
        Try
            ' The old .inv file is opened as a Jet OLE DB database, with the same folder and year
            ' naming as the .cmn file.
            lstrConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source =" & ao_Converter.OLD_CommonFolder & "\S" & ao_Converter.OLD_Year2 & ".inv"
            lconn_Read = New OleDb.OleDbConnection(lstrConnectionString)
            lconn_Read.Open()
            lcmm_Read = New OleDb.OleDbCommand
            lcmm_Read.Connection = lconn_Read
            lcmm_Read.CommandText = "SELECT * FROM MasterItem"
            ldat_Adapt = New OleDb.OleDbDataAdapter
            ldat_Adapt.SelectCommand = lcmm_Read
            locb_Builder = New OleDb.OleDbCommandBuilder(ldat_Adapt)
            ldtbl_Data = New DataTable
            ldat_Adapt.Fill(ldtbl_Data)
            lint_Row = 0
            For Each lrow_Cur In ldtbl_Data.Rows
                lobj_TempMstItm = New clsMasInvItm
                ' The old Id is copied onto the new master item before Save, and the map below
                ' reads Id again after Save, so whatever Id the saved object carries is what gets
                ' recorded as IdNew.
                lobj_TempMstItm.Id = CInt(lrow_Cur("Id"))
                lobj_TempMstItm.Title = CStr(lrow_Cur("Title0"))
                lobj_TempMstItm.KeyWord = CStr(lrow_Cur("Title0"))
                ' List positions start at 0 in the row order returned by MasterItem, and lint_Row
                ' keeps counting into the carry-forward items appended below, so those follow the
                ' imported items.
                lobj_TempMstItm.ListPosition = lint_Row
                lobj_TempMstItm.Status = CType(lrow_Cur("Status"), cEnum.Status)

                ' For inactive items the first and last characters of the title are removed, so a
                ' five-character title keeps its middle three. A title shorter than two characters
                ' throws, and the outer Catch then ends the master item import with the error.
                If lobj_TempMstItm.Status = cEnum.Status.Inactive Then
                    strMstTtl = lobj_TempMstItm.Title
                    strMstTtl = strMstTtl.Remove(0, 1)
                    strMstTtl = strMstTtl.Remove(strMstTtl.Length - 1, 1)

                    lobj_TempMstItm.Title = strMstTtl
                    lobj_TempMstItm.KeyWord = strMstTtl
                End If

                ' Method, Rate, Amount and the print flags are cast straight from the row; a
                ' DBNull in any of these columns throws and ends the import through the outer
                ' Catch.
                lobj_TempMstItm.Calc = CType(lrow_Cur("Method"), cEnumB.InvCalc)
                lobj_TempMstItm.Rate = CDbl(lrow_Cur("Rate"))
                lobj_TempMstItm.Amount = CDec(lrow_Cur("Amount"))
                lobj_TempMstItm.PrintZero = CBool(lrow_Cur("PrintZero"))
                lobj_TempMstItm.PrintCount = CBool(lrow_Cur("PrintCount"))
                lobj_TempMstItm.PrintRate = CBool(lrow_Cur("PrintRate"))
                lobj_TempMstItm.ApplyNeg = CBool(lrow_Cur("Negative"))
                lobj_TempMstItm.Save(lconn_Open)
                lint_Row += 1

                lobj_IdNewOld = New clsConMdYr_OldEmRcIdToNewId
                lobj_IdNewOld.IdOld = CInt(lrow_Cur.Item("Id"))
                lobj_IdNewOld.IdNew = lobj_TempMstItm.Id
                ' The map stores the title after the inactive-item trim, so lookups by title see
                ' the trimmed form.
                lobj_IdNewOld.MastInvTitle = lobj_TempMstItm.Title

                modMain.go_IdInvMstrOldConvtAL.Add(lobj_IdNewOld)
            Next

            'new master invoice items
            Try
                ' The current database's aMasterBillItem rows decide which carry-forward items to
                ' add; a read failure is only shown in a message box.
                lconn_Open.Open()
                lcmm_Read = New OleDb.OleDbCommand
                lcmm_Read.Connection = lconn_Open
                lcmm_Read.CommandText = "SELECT * FROM aMasterBillItem"
                ldat_Adapt = New OleDb.OleDbDataAdapter
                ldat_Adapt.SelectCommand = lcmm_Read
                locb_Builder = New OleDb.OleDbCommandBuilder(ldat_Adapt)
                ldtbl_Data = New DataTable
                ldat_Adapt.Fill(ldtbl_Data)
            Catch ex As Exception
                MessageBox.Show(ex.ToString)
            Finally
                If lconn_Open.State = ConnectionState.Open Then lconn_Open.Close()
            End Try

            ' Rows with Id 15 to 19 each stand for one carry-forward item. If that row already has
            ' the title given in its test, it is skipped; any other title appends a new active
            ' master item with a fixed title, merge calculation and zero rate and amount. For
            ' example, row 16 titled "Unadjusted Previous Invoice Balance" adds nothing, while any
            ' other title adds "Previous Invoice Balance" with MergedPvsBalance.
            For Each lrow_Cur In ldtbl_Data.Rows
                If CInt(lrow_Cur("Id")) = 15 Then
                    If CStr(lrow_Cur("Title")) = "Payment Received" Then Continue For
                    lobj_TempMstItm = New clsMasInvItm
                    lobj_TempMstItm.Title = "Payment Received"
                    lobj_TempMstItm.KeyWord = lobj_TempMstItm.Title
                    lobj_TempMstItm.ListPosition = lint_Row
                    lobj_TempMstItm.Status = cEnum.Status.Active
                    lobj_TempMstItm.Calc = cEnumB.InvCalc.MergedWith
                    lobj_TempMstItm.Rate = 0
                    lobj_TempMstItm.Amount = 0
                    lobj_TempMstItm.PrintZero = True
                    lobj_TempMstItm.PrintCount = False
                    lobj_TempMstItm.PrintRate = False
                    lobj_TempMstItm.ApplyNeg = True
                    ' EditTitle is set only on this Payment Received item; the other carry-forward
                    ' items leave it as the class default.
                    lobj_TempMstItm.EditTitle = True
                    lobj_TempMstItm.NoEffectTtl = False
                    lobj_TempMstItm.Save(lconn_Open)
                    lint_Row += 1
                End If
                If CInt(lrow_Cur("Id")) = 16 Then
                    If CStr(lrow_Cur("Title")) = "Unadjusted Previous Invoice Balance" Then Continue For
                    lobj_TempMstItm = New clsMasInvItm
                    lobj_TempMstItm.Title = "Previous Invoice Balance"
                    lobj_TempMstItm.KeyWord = lobj_TempMstItm.Title
                    lobj_TempMstItm.ListPosition = lint_Row
                    lobj_TempMstItm.Status = cEnum.Status.Active
                    lobj_TempMstItm.Calc = cEnumB.InvCalc.MergedPvsBalance
                    lobj_TempMstItm.Rate = 0
                    lobj_TempMstItm.Amount = 0
                    lobj_TempMstItm.PrintZero = True
                    lobj_TempMstItm.PrintCount = False
                    lobj_TempMstItm.PrintRate = False
                    lobj_TempMstItm.ApplyNeg = False
                    lobj_TempMstItm.NoEffectTtl = True
                    lobj_TempMstItm.Save(lconn_Open)
                    lint_Row += 1
                End If
                If CInt(lrow_Cur("Id")) = 17 Then
                    If CStr(lrow_Cur("Title")) = "Adjustment – Previous Invoice Credit" Then Continue For
                    lobj_TempMstItm = New clsMasInvItm
                    lobj_TempMstItm.Title = "Amount Paid On Pervious Invoice"
                    lobj_TempMstItm.KeyWord = lobj_TempMstItm.Title
                    lobj_TempMstItm.ListPosition = lint_Row
                    lobj_TempMstItm.Status = cEnum.Status.Active
                    lobj_TempMstItm.Calc = cEnumB.InvCalc.MergedPvsPayments
                    lobj_TempMstItm.Rate = 0
                    lobj_TempMstItm.Amount = 0
                    lobj_TempMstItm.PrintZero = True
                    lobj_TempMstItm.PrintCount = False
                    lobj_TempMstItm.PrintRate = False
                    lobj_TempMstItm.ApplyNeg = True
                    lobj_TempMstItm.NoEffectTtl = True
                    lobj_TempMstItm.Save(lconn_Open)
                    lint_Row += 1
                End If
                If CInt(lrow_Cur("Id")) = 18 Then
                    If CStr(lrow_Cur("Title")) = "Adjustment – Previous Invoice Debit" Then Continue For
                    lobj_TempMstItm = New clsMasInvItm
                    lobj_TempMstItm.Title = "Late Fee On Remaining Balance"
                    lobj_TempMstItm.KeyWord = lobj_TempMstItm.Title
                    lobj_TempMstItm.ListPosition = lint_Row
                    lobj_TempMstItm.Status = cEnum.Status.Active
                    lobj_TempMstItm.Calc = cEnumB.InvCalc.MergedPvsLateFee
                    lobj_TempMstItm.Rate = 0
                    lobj_TempMstItm.Amount = 0
                    lobj_TempMstItm.PrintZero = True
                    lobj_TempMstItm.PrintCount = False
                    lobj_TempMstItm.PrintRate = False
                    lobj_TempMstItm.ApplyNeg = False
                    lobj_TempMstItm.NoEffectTtl = True
                    lobj_TempMstItm.Save(lconn_Open)
                    lint_Row += 1
                End If
                If CInt(lrow_Cur("Id")) = 19 Then
                    If CStr(lrow_Cur("Title")) = "Adjusted Balance Carried Forward" Then Continue For
                    lobj_TempMstItm = New clsMasInvItm
                    lobj_TempMstItm.Title = "Remainder Bought Forward"
                    lobj_TempMstItm.KeyWord = lobj_TempMstItm.Title
                    lobj_TempMstItm.ListPosition = lint_Row
                    lobj_TempMstItm.Status = cEnum.Status.Active
                    lobj_TempMstItm.Calc = cEnumB.InvCalc.MergedBalance
                    lobj_TempMstItm.Rate = 0
                    lobj_TempMstItm.Amount = 0
                    lobj_TempMstItm.PrintZero = True
                    lobj_TempMstItm.PrintCount = False
                    lobj_TempMstItm.PrintRate = False
                    lobj_TempMstItm.ApplyNeg = False
                    lobj_TempMstItm.NoEffectTtl = False
                    lobj_TempMstItm.Save(lconn_Open)
                End If
            Next
        Catch ex As Exception
            ' Any failure in the master or carry-forward step closes the old database and
            ' rethrows, so the default item import below does not run.
            If lconn_Read.State = ConnectionState.Open Then lconn_Read.Close()
            Throw
        End Try

        ' This step reads through lconn_Read, which the previous block leaves open on success; it
        ' must stay after that block and before the connection is closed.
        Try
            'add records from master invoice items to aDefInv items
            lcmm_Read = New OleDb.OleDbCommand
            lcmm_Read.Connection = lconn_Read
            lcmm_Read.CommandText = "SELECT * FROM DefaultInvoiceItem"
            ldat_Adapt = New OleDb.OleDbDataAdapter
            ldat_Adapt.SelectCommand = lcmm_Read
            locb_Builder = New OleDb.OleDbCommandBuilder(ldat_Adapt)
            ldtbl_Data = New DataTable
            ldat_Adapt.Fill(ldtbl_Data)

            For Each lrow_Cur In ldtbl_Data.Rows
                lobj_TempDefItm = New clsDefInvItm
                ' IdMaster is taken straight from the old file and is not translated through
                ' go_IdInvMstrOldConvtAL.
                lobj_TempDefItm.IdMaster = CInt(lrow_Cur.Item("IdMaster"))
                ' NewDefKeyWord is called only after IdMaster is assigned, using
                ' go_Program.Connection.
                lobj_TempDefItm.NewDefKeyWord(go_Program.Connection)
                ' ListPosition comes from the old "Order" column rather than from a running
                ' counter as for master items.
                lobj_TempDefItm.ListPosition = CInt(lrow_Cur("Order"))
                lobj_TempDefItm.Calc = CType(lrow_Cur("Method"), cEnumB.InvCalc)
                lobj_TempDefItm.Rate = CDbl(lrow_Cur("Rate"))
                lobj_TempDefItm.Amount = CDec(lrow_Cur("Amount"))
                lobj_TempDefItm.PrintZero = CBool(lrow_Cur("PrintZero"))
                lobj_TempDefItm.PrintCount = CBool(lrow_Cur("PrintCount"))
                lobj_TempDefItm.PrintRate = CBool(lrow_Cur("PrintRate"))
                lobj_TempDefItm.ApplyNeg = CBool(lrow_Cur("Negative"))
                lobj_TempDefItm.Save(lconn_Open)
            Next
            lconn_Read.Close()
        Catch ex As Exception
            Throw
        Finally
            ' The Finally closes the old database even after the rethrow, and is harmless after
            ' the normal Close above.
            If lconn_Read.State = ConnectionState.Open Then lconn_Read.Close()
        End Try

        Return "done"
    End Function
#End Region
#Region " clsSckFile "
    ''' <summary>
    ''' One positioned item read from a .sck line. At construction it fixes which item codes it can
    ''' group with, whether grouping needs an equal Y, its block type and whether it overrides a
    ''' block's type. It converts its position for the check elements it produces and sorts by Y.
    ''' </summary>
    Private Class clsSckFile
        Implements System.IComparable

        Private mintItem As Integer
        Private mintX As Integer
        Private mintY As Integer
        ''' <summary>
        ''' Filled once by Fill_Pairs in the constructor and never changed afterwards; Pairs exposes
        ''' this same list.
        ''' </summary>
        Private malPairs As ArrayList = New ArrayList
        ''' <summary>
        ''' True only for the stub and echo codes 500, 201, 203 and 501; every other code groups
        ''' only with items on a different Y.
        ''' </summary>
        Private mblnYMatch As Boolean
        Private menBlock As cEnumB.CkBlock
        Private mblnBlockKing As Boolean
        Private mblnProcessed As Boolean
#Region " Property "
        ReadOnly Property Item() As Integer
            Get
                Return mintItem
            End Get
        End Property
        ReadOnly Property X() As Integer
            Get
                Return mintX
            End Get
        End Property
        ReadOnly Property Y() As Integer
            Get
                Return mintY
            End Get
        End Property
        ReadOnly Property XtoPix() As Integer
            Get
                ' X is divided by 1440, scaled by 100 and rounded by CInt with banker's rounding,
                ' e.g. X 2880 gives 200 and X 1000 gives 69.44, which becomes 69.
                Return CInt(mintX / 1440 * 100)
            End Get
        End Property
        ReadOnly Property YtoPix(ByVal aintSlot As Integer) As Integer
            Get
                ' The slot offset, slot times 14.4, is taken off Y before the same scaling. For
                ' example, Y 2880 in slot 0 gives 200, and in slot 1 gives (2880 - 14.4) / 1440 *
                ' 100 = 199.
                Return CInt((mintY - aintSlot * 14.4) / 1440 * 100)
            End Get
        End Property
        ReadOnly Property Pairs() As ArrayList
            Get
                Return malPairs
            End Get
        End Property
        ReadOnly Property YMatch() As Boolean
            Get
                Return mblnYMatch
            End Get
        End Property
        ReadOnly Property Block() As cEnumB.CkBlock
            Get
                Return menBlock
            End Get
        End Property
        ReadOnly Property BlockKing() As Boolean
            Get
                Return mblnBlockKing
            End Get
        End Property
        Public Property Processed() As Boolean
            Get
                Return mblnProcessed
            End Get
            Set(ByVal Value As Boolean)
                mblnProcessed = Value
            End Set
        End Property
#End Region

#Region " Constructors "
        ''' <summary>
        ''' Both setup routines run here, so Pairs, YMatch, Block and BlockKing are fixed for the
        ''' object's lifetime from the item code alone.
        ''' </summary>
        Public Sub New(ByVal aintItem As Integer, ByVal aintX As Integer, ByVal aintY As Integer)
            mintItem = aintItem
            mintX = aintX
            mintY = aintY
            Fill_Pairs()
            Block_Type()
        End Sub
#End Region

#Region "Element in Block"
        ''' <summary>
        ''' Appends the check elements for this item code to the block list. Text items 100 to 109
        ''' and 300 add one element at their converted position, offset by aintSlot. The box codes
        ''' 200, 202, 301, 201, 203, 500 and 501 add fixed layouts whose coordinates ignore the
        ''' item's own X, Y and the slot. A code with no case adds nothing.
        ''' </summary>
        Public Sub Element_In_Block(ByVal aalTemp As ArrayList, ByVal aintSlot As Integer)
            Dim lck_Elmnt As cCkElement
            Select Case mintItem
                Case 100  '"Date", 
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.Dated)
                    lck_Elmnt.X = XtoPix
                    lck_Elmnt.Y = YtoPix(aintSlot)
                    aalTemp.Add(lck_Elmnt)
                Case 101  '"Pay To The Order Of", '
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.PaidTo)
                    lck_Elmnt.X = XtoPix
                    lck_Elmnt.Y = YtoPix(aintSlot)
                    aalTemp.Add(lck_Elmnt)
                Case 102  '"Pay to the Order Of (Data)",  '
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.AddrName)
                    lck_Elmnt.X = XtoPix
                    lck_Elmnt.Y = YtoPix(aintSlot)
                    aalTemp.Add(lck_Elmnt)
                Case 103  '"Address Line 1",
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.Addr1)
                    lck_Elmnt.X = XtoPix
                    lck_Elmnt.Y = YtoPix(aintSlot)
                    aalTemp.Add(lck_Elmnt)
                Case 104  '"Address Line 2",
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.Addr2)
                    lck_Elmnt.X = XtoPix
                    lck_Elmnt.Y = YtoPix(aintSlot)
                    aalTemp.Add(lck_Elmnt)
                Case 105  '"Amount US", 
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.AmountUs)
                    lck_Elmnt.X = XtoPix
                    lck_Elmnt.Y = YtoPix(aintSlot)
                    aalTemp.Add(lck_Elmnt)
                Case 106  '"Amount Words", '
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.AmountWrd)
                    lck_Elmnt.X = XtoPix
                    lck_Elmnt.Y = YtoPix(aintSlot)
                    aalTemp.Add(lck_Elmnt)
                Case 107  '"Amount Financial Account",  '
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.AmountWrd)
                    lck_Elmnt.X = XtoPix
                    lck_Elmnt.Y = YtoPix(aintSlot)
                    aalTemp.Add(lck_Elmnt)
                Case 108  '"Amount Financial Account (Data)", '
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.FinAcctNum)
                    lck_Elmnt.X = XtoPix
                    lck_Elmnt.Y = YtoPix(aintSlot)
                    aalTemp.Add(lck_Elmnt)
                Case 109  '"Memo", '
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.Memo)
                    lck_Elmnt.X = XtoPix
                    lck_Elmnt.Y = YtoPix(aintSlot)
                    aalTemp.Add(lck_Elmnt)
                ' This box and the 202 variant below add the same seven element kinds, each at its
                ' own fixed coordinates, whatever the item's position.
                Case 200  '"Box Security Top", 
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.BoxSecUS)
                    lck_Elmnt.X = 482
                    lck_Elmnt.Y = 8
                    aalTemp.Add(lck_Elmnt)
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.MultCur)
                    lck_Elmnt.X = 790
                    lck_Elmnt.Y = 8
                    aalTemp.Add(lck_Elmnt)
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.BankName)
                    lck_Elmnt.X = 480
                    lck_Elmnt.Y = 254
                    aalTemp.Add(lck_Elmnt)
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.Date_)
                    lck_Elmnt.X = 560
                    lck_Elmnt.Y = 148
                    aalTemp.Add(lck_Elmnt)
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.AmountUs)
                    lck_Elmnt.X = 760
                    lck_Elmnt.Y = 148
                    aalTemp.Add(lck_Elmnt)
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.Logo)
                    lck_Elmnt.X = 10
                    lck_Elmnt.Y = 190
                    aalTemp.Add(lck_Elmnt)
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.LegalName)
                    lck_Elmnt.X = 10
                    lck_Elmnt.Y = 267
                    aalTemp.Add(lck_Elmnt)
                Case 202  '"Box Security Top 8.5",
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.MultCur)
                    lck_Elmnt.X = 740
                    lck_Elmnt.Y = 6
                    aalTemp.Add(lck_Elmnt)
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.BoxSecUS)
                    lck_Elmnt.X = 445
                    lck_Elmnt.Y = 6
                    aalTemp.Add(lck_Elmnt)
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.BankName)
                    lck_Elmnt.X = 457
                    lck_Elmnt.Y = 227
                    aalTemp.Add(lck_Elmnt)
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.Date_)
                    lck_Elmnt.X = 577
                    lck_Elmnt.Y = 126
                    aalTemp.Add(lck_Elmnt)
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.AmountUs)
                    lck_Elmnt.X = 740
                    lck_Elmnt.Y = 126
                    aalTemp.Add(lck_Elmnt)
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.Logo)
                    lck_Elmnt.X = 10
                    lck_Elmnt.Y = 145
                    aalTemp.Add(lck_Elmnt)
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.LegalName)
                    lck_Elmnt.X = 10
                    lck_Elmnt.Y = 220
                    aalTemp.Add(lck_Elmnt)

                Case 300  '"3_ingredient System Defined", 
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.Name)
                    lck_Elmnt.X = XtoPix
                    lck_Elmnt.Y = YtoPix(aintSlot)
                    aalTemp.Add(lck_Elmnt)
                Case 301  '"3_ingredient User Defined",
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.EchAddr1)
                    lck_Elmnt.X = 25
                    lck_Elmnt.Y = 25
                    aalTemp.Add(lck_Elmnt)
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.EchAddr2)
                    lck_Elmnt.X = 300
                    lck_Elmnt.Y = 160
                    aalTemp.Add(lck_Elmnt)

                ' Both echo corner codes produce the same single echo logo element at 1, 1.
                Case 201, 203  '"Box Echo Top Left", "Box Echo Top Right", 
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.EchLogo)
                    lck_Elmnt.X = 1
                    lck_Elmnt.Y = 1
                    aalTemp.Add(lck_Elmnt)
                ' The two stub boxes add the same seven element kinds and differ only in their
                ' fixed X coordinates.
                Case 500  '"Box Stub A Top",
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.TopPrfEch)
                    lck_Elmnt.X = 797
                    lck_Elmnt.Y = 1
                    aalTemp.Add(lck_Elmnt)
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.EchLogo)
                    lck_Elmnt.X = 2
                    lck_Elmnt.Y = 22
                    aalTemp.Add(lck_Elmnt)
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.EchBoxCur)
                    lck_Elmnt.X = 478
                    lck_Elmnt.Y = 22
                    aalTemp.Add(lck_Elmnt)
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.EchBoxNum)
                    lck_Elmnt.X = 480
                    lck_Elmnt.Y = 22
                    aalTemp.Add(lck_Elmnt)
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.EchNum)
                    lck_Elmnt.X = 797
                    lck_Elmnt.Y = 22
                    aalTemp.Add(lck_Elmnt)
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.EchCur)
                    lck_Elmnt.X = 1
                    lck_Elmnt.Y = 42
                    aalTemp.Add(lck_Elmnt)
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.EchTtl)
                    lck_Elmnt.X = 797
                    lck_Elmnt.Y = 42
                    aalTemp.Add(lck_Elmnt)
                Case 501  '"Box Stub B Top", 
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.TopPrfEch)
                    lck_Elmnt.X = 745
                    lck_Elmnt.Y = 1
                    aalTemp.Add(lck_Elmnt)
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.EchLogo)
                    lck_Elmnt.X = 1
                    lck_Elmnt.Y = 22
                    aalTemp.Add(lck_Elmnt)
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.EchBoxCur)
                    lck_Elmnt.X = 448
                    lck_Elmnt.Y = 22
                    aalTemp.Add(lck_Elmnt)
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.EchBoxNum)
                    lck_Elmnt.X = 449
                    lck_Elmnt.Y = 22
                    aalTemp.Add(lck_Elmnt)
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.EchNum)
                    lck_Elmnt.X = 745
                    lck_Elmnt.Y = 22
                    aalTemp.Add(lck_Elmnt)
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.EchCur)
                    lck_Elmnt.X = 1
                    lck_Elmnt.Y = 42
                    aalTemp.Add(lck_Elmnt)
                    lck_Elmnt = New cCkElement(cEnumB.CkElement.EchTtl)
                    lck_Elmnt.X = 745
                    lck_Elmnt.Y = 42
                    aalTemp.Add(lck_Elmnt)
            End Select
        End Sub
#End Region

#Region " Fill Pairs "
        Private Sub Fill_Pairs()
            malPairs.Clear()
            Select Case mintItem
                Case 100 To 109, 300, 200, 202
                    malPairs.Add(100)
                    malPairs.Add(101)
                    malPairs.Add(102)
                    malPairs.Add(103)
                    malPairs.Add(104)
                    malPairs.Add(105)
                    malPairs.Add(106)
                    malPairs.Add(107)
                    malPairs.Add(108)
                    malPairs.Add(109)
                    malPairs.Add(300)
                    malPairs.Add(200)
                    malPairs.Add(202)
                Case 301
                    malPairs.Add(301)
                Case 500, 201, 203, 501
                    mblnYMatch = True
                    malPairs.Add(500)
                    malPairs.Add(201)
                    malPairs.Add(203)
                    malPairs.Add(501)
            End Select
            malPairs.TrimToSize()
        End Sub
#End Region

#Region " Block Type "
        ''' <summary>
        ''' Assigns the block type each code starts or contributes. 202, 301, 203 and 501 are block
        ''' kings whose type replaces the leader's when they join a block, e.g. an echo block led by
        ''' 500 that gathers 203 becomes EchoRight. Codes in no case keep the enum's default value.
        ''' </summary>
        Private Sub Block_Type()
            Select Case mintItem
                Case 100 To 109, 300, 200
                    menBlock = cEnumB.CkBlock.AddrToMemoPrimary
                Case 202
                    menBlock = cEnumB.CkBlock.AmountUS
                    mblnBlockKing = True
                Case 301
                    menBlock = cEnumB.CkBlock.AddrToMemoUser
                    mblnBlockKing = True
                Case 500, 201
                    menBlock = cEnumB.CkBlock.EchoTop
                Case 203, 501
                    menBlock = cEnumB.CkBlock.EchoRight
                    mblnBlockKing = True
            End Select
        End Sub
#End Region

#Region "CompareTo"
        Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
            Dim lsck_Temp As clsSckFile = CType(obj, clsSckFile)
            Select Case mintY
                Case Is > lsck_Temp.mintY
                    CompareTo = 1
                Case Is < lsck_Temp.mintY
                    CompareTo = -1
                Case lsck_Temp.mintY
                    CompareTo = 0
            End Select
        End Function
#End Region

    End Class
#End Region

End Class
