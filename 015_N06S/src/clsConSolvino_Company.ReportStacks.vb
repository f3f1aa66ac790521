' Copies report stacks from an old OLE DB database into the company database. Each row of
' RpStackName becomes an aRpStack row, and the RpStack rows linked to it become aRpStackItem rows
' under the identity just generated. ReportStacks opens and closes the old connection itself but
' writes through go_Company.Connection as it finds it. NewRpIdentifier translates each old item
' identifier inline while the item insert is built. If the header table cannot be read, the method
' returns quietly; any later failure propagates. Option Strict Off is relied on for the implicit
' Object, Integer and enum conversions throughout.
Option Strict Off
Option Explicit On

Imports RenbeTix.Support.cEnum_Solvino

Partial Friend Class clsConSolvino_Company

    ''' <summary>
    ''' The old connection must arrive closed, since Open is called unconditionally; if Open fails,
    ''' lb_Read is still False, so the Catch swallows the error and nothing is converted.
    ''' </summary>
    Public Shared Sub ReportStacks(ByVal ao_OldCNN As System.Data.OleDb.OleDbConnection)
        Dim lo_SelOld As System.Data.OleDb.OleDbCommand
        Dim lo_Ins As System.Data.OleDb.OleDbCommand
        Dim lo_Apt As System.Data.OleDb.OleDbDataAdapter
        Dim ln_IdStack As Integer
        Dim lo_dRw As DataRow
        Dim lo_DtlRw As DataRow

        Dim lo_TblHead As DataTable
        Dim lo_TblData As DataTable
        ' Marks the point after which errors are real. Before the header table is filled, any
        ' exception is treated as a database without report stacks.
        Dim lb_Read As Boolean = False


        Try


            ao_OldCNN.Open()


            lo_SelOld = New System.Data.OleDb.OleDbCommand
            lo_SelOld.Connection = ao_OldCNN
            'Captura Hdr
            lo_SelOld.CommandText = "SELECT * FROM RpStackName"


            ' The adapter and lo_SelOld stay linked for the whole method, so changing
            ' lo_SelOld.CommandText for each header also changes what the adapter reads.
            lo_Apt = New System.Data.OleDb.OleDbDataAdapter
            lo_Apt.SelectCommand = lo_SelOld

            lo_TblHead = New DataTable
            ' All headers are loaded into memory before any insert, so reads of the old database
            ' and writes to the new one are not interleaved on a live reader.
            lo_Apt.Fill(lo_TblHead)
            lb_Read = True

            lo_Ins = New System.Data.OleDb.OleDbCommand
            ' No Open is called here, so go_Company.Connection must already be open; it is also
            ' left open afterwards.
            lo_Ins.Connection = go_Company.Connection

            For Each lo_dRw In lo_TblHead.Rows
                lo_Ins.Parameters.Clear()
                ' Name goes through the single positional ? parameter, while Period and Cover are
                ' concatenated as their string form and must therefore render as valid SQL
                ' literals. CoverOptions is always the fixed text 'FF'.
                lo_Ins.CommandText = "INSERT INTO aRpStack (Name, Period, IncludeCover, CoverOptions) " & _
                                    "VALUES (?, " & _
                                    lo_dRw.Item("Period") & ", " & lo_dRw.Item("Cover") & ", 'FF')"
                lo_Ins.Parameters.Add("@Name", System.Data.OleDb.OleDbType.VarWChar).Value = CStr(lo_dRw.Item("Name"))
                lo_Ins.ExecuteNonQuery()
                ' The identity query takes no parameters, so the Name parameter must not remain
                ' attached.
                lo_Ins.Parameters.Clear()

                ' recueperar el Id Generado
                lo_Ins.CommandText = "SELECT @@IDENTITY AS IdNew FROM aRpStack"
                ' @@IDENTITY reports the last identity generated on this connection, so it must
                ' run on the same lo_Ins connection directly after the insert. The Object result
                ' is converted implicitly to Integer.
                ln_IdStack = lo_Ins.ExecuteScalar()

                ' Id passes through CInt before CStr, so only a number is concatenated; an Id of 7
                ' yields "WHERE IdRpStackName = 7".
                lo_SelOld.CommandText = "SELECT * FROM RpStack " & _
                                        "WHERE IdRpStackName = " & CStr(CInt(lo_dRw.Item("Id")))
                lo_Apt.SelectCommand = lo_SelOld
                ' A fresh table for each header is needed because Fill appends to existing rows,
                ' which would otherwise repeat the previous stack's items under the new Id.
                lo_TblData = New DataTable
                lo_Apt.Fill(lo_TblData)

                For Each lo_DtlRw In lo_TblData.Rows
                    lo_Ins.Parameters.Clear()
                    ' Order becomes ListPosition, and Identifier is translated and concatenated as
                    ' its numeric value. JobType, IdRef, Style and Option1 are all fixed at 0, and
                    ' only State is bound.
                    lo_Ins.CommandText = "INSERT INTO aRpStackItem (IdRpStack, ListPosition, Identifier, " & _
                                            "JobType, State, IdRef, Style, Option1) " & _
                                            "VALUES (" & ln_IdStack & _
                                                ", " & CInt(lo_DtlRw.Item("Order")) & _
                                                ", " & NewRpIdentifier(lo_DtlRw.Item("Identifier")) & _
                                                ", 0" & _
                                                ", ?" & _
                                                ", 0" & _
                                                ", 0" & _
                                                ", 0" & _
                                                ")"
                    ' OLE DB matches parameters by position, not by name, so this one Add fills
                    ' the single ? in the text above.
                    lo_Ins.Parameters.Add("@State", System.Data.OleDb.OleDbType.VarWChar).Value = CStr(lo_DtlRw.Item("State"))

                    lo_Ins.ExecuteNonQuery()
                Next

            Next




        Catch lo_Ex As Exception
            ' An old file without report stacks converts without them.
            If lb_Read Then Throw

        Finally
            ' Checking State avoids a second exception when Open itself failed; only the old
            ' connection is closed here.
            If ao_OldCNN.State = ConnectionState.Open Then ao_OldCNN.Close()
        End Try
    End Sub
    '


    Private Shared Function NewRpIdentifier(ByVal ae_OldRpIdentifier As ppRpIdentifier) As RenbeTix.Support.cEnumR.RpIdentifier
        ' Select Case takes the first matching case, so several old values share a target. For
        ' example, RstTot, TplHdf and TplHdfRange all give 103, and VarCboTpc and RstQty both give
        ' 1105.
        Select Case ae_OldRpIdentifier
            Case ppRpIdentifier.Time
                ' Integer literals are returned into the enum type through implicit conversion,
                ' which Option Strict Off permits.
                Return 101 '101-TimeTitle 
            Case ppRpIdentifier.Stack
                Return 102 '102-Stack 
            Case ppRpIdentifier.RstTot
                Return 103 '103-ResultTotal 
            Case ppRpIdentifier.TplHdf, ppRpIdentifier.TplHdfRange
                Return 103 '103-ResultTotal 
            Case ppRpIdentifier.RstPrd
                Return 104 '104-ResultPeriod 
            Case ppRpIdentifier.RstAclPeriod
                Return 105 '105-ResultAclPeriod 
            Case ppRpIdentifier.RstAclYear
                Return 106 '106-ResultAclYear 
            Case ppRpIdentifier.RstPct
                Return 107 '107-ResultPoint 
            Case ppRpIdentifier.VarPpoIng
                Return 1000 '1000-VarPpoIng
            Case ppRpIdentifier.VarPpoIm
                Return 1002 '1002-VarPpoIm 
            Case ppRpIdentifier.VarPpoNc
                Return 1004 '1004-VarPpoNc 
            Case ppRpIdentifier.VarCboUsr
                Return 1101 '1101-combo Usuario 
            Case ppRpIdentifier.VarCboAlm
                Return 1102 '1102-combo Almacen 
            Case ppRpIdentifier.VarCboPrd
                Return 1104 '1104-combo Products 
            Case ppRpIdentifier.VarCboFam
                Return 1103 '1103-combo Family 
            Case ppRpIdentifier.VarCboTpc
                Return 1105 'combo TopClient 
            Case ppRpIdentifier.RstQty     '(Interc_de/en el tree Qty, Bo, Time IdRef=0 NO mareca pArameter)
                Return 1105
            Case ppRpIdentifier.RstRot
                Return 1141
            Case ppRpIdentifier.RstLATot
                Return 1142
            Case ppRpIdentifier.RstRATot
                Return 1143
            Case ppRpIdentifier.RstPVCTot
                Return 1201  '1201-ResultPVC 
            Case ppRpIdentifier.RstMppTot
                Return 1202  '1202-ResultMPP 
            Case ppRpIdentifier.RstPurchInv
                Return 1203 ''ComprasInventario (Stk, Prd, Fam)
            Case ppRpIdentifier.RstLoan
                Return 1225  '1225-ResultLoan 
            Case ppRpIdentifier.RpStackBO
                Return 1231  '1231-StackBO 
            Case ppRpIdentifier.RstBo
                Return 1232  '1232-ResultBo 
            Case ppRpIdentifier.RstMmp
                Return 1235  '1235-_P04_Rp_PwfMmp 
            ' Bare numbers such as 236 and 256 are compared with the enum's underlying value,
            ' catching old values that have no named member in this Select. A named case earlier
            ' in the list with the same value would win first.
            Case 236
                Return 1236
            Case ppRpIdentifier.RstMspPln
                Return 1255  '1255-_P04_Rp_PwfMspPln 
            Case 256
                Return 1255
            Case ppRpIdentifier.RpStackMsp
                Return 1260  '1260-StackMSP
            Case ppRpIdentifier.RstMspPva
                Return 1261

            ' Each RpVar group head maps to a round base (300, 310, 400, 500, 600), and that
            ' group's results take the numbers just above it.
            Case ppRpIdentifier.RpVarAcl
                Return 300   '3.5.60
            Case ppRpIdentifier.RstAclPrd
                Return 301
            Case ppRpIdentifier.RstAclSto
                Return 302
            Case ppRpIdentifier.RstAclEmp
                Return 320

            Case ppRpIdentifier.RpVarAlm
                Return 310   '3.5.60
            Case ppRpIdentifier.RstAlmPrd
                Return 311
            Case ppRpIdentifier.RstAlmNac
                Return 313
            Case ppRpIdentifier.RstAlmImp
                Return 314
            Case ppRpIdentifier.RstAlmInt
                Return 315
            Case ppRpIdentifier.RpVarRta
                Return 400   '3.5.60
            Case ppRpIdentifier.RstRtaPdv
                Return 401
            Case ppRpIdentifier.RstRtaTra
                Return 402
            Case ppRpIdentifier.RstRtaEmp
                Return 410
            Case ppRpIdentifier.RstRtaPrd
                Return 411
            Case ppRpIdentifier.RstRtaNac
                Return 412
            Case ppRpIdentifier.RstRtaImp
                Return 413
            Case ppRpIdentifier.RstRtaInt
                Return 414
            Case ppRpIdentifier.RpVarInv
                Return 500   '3.5.60
            Case ppRpIdentifier.RstInvPrd
                Return 501
            Case ppRpIdentifier.RstInvTra
                Return 502
            Case ppRpIdentifier.RstInvPdv
                Return 503
            Case ppRpIdentifier.RstInvEmp
                Return 504
            Case ppRpIdentifier.RstInvNac
                Return 510
            Case ppRpIdentifier.RstInvImp
                Return 511
            Case ppRpIdentifier.RstInvInt
                Return 513
            Case ppRpIdentifier.RstInvSto
                Return 514
            Case ppRpIdentifier.RstInvAlm
                Return 515
            Case ppRpIdentifier.RpVarFac
                Return 2301
            ' Numeric old values 1201 and 1202 both collapse to 2301, while 1203 maps to 2303.
            Case 1201, 1202
                Return 2301
            Case 1203
                Return 2303
            Case ppRpIdentifier.RstFacTot
                Return 100
            Case ppRpIdentifier.RstClientDiv
                Return 1901
            Case ppRpIdentifier.RstFamDiv
                Return 1910
            Case ppRpIdentifier.RstFamSto
                Return 1806
            ' 1306, 1307 and RpVarPrc share the price group base 600.
            Case 1306, 1307, ppRpIdentifier.RpVarPrc
                Return 600   '3.5.60

            Case ppRpIdentifier.RstPrcPro
                Return 610
            Case ppRpIdentifier.RstPrcRpv
                Return 611
            Case ppRpIdentifier.RstPrcTsp
                Return 612
            Case ppRpIdentifier.RstPrcMlc
                Return 613
            Case ppRpIdentifier.RstPrcMlp
                Return 614
            ' The 1400–1407 block repeats the price mapping: 1400, 1406 and 1407 give 600, and
            ' 1401–1405 give 610–614 in order.
            Case 1406, 1407, 1400
                Return 600
            Case 1401
                Return 610
            Case 1402
                Return 611
            Case 1403
                Return 612
            Case 1404
                Return 613
            Case 1405
                Return 614
            ' Any unlisted identifier becomes 100, the same value as RstFacTot, so unknown items
            ' are still inserted rather than stopping the conversion.
            Case Else   'ignorado
                Return 100    'ResultGen
        End Select
    End Function

   
End Class
