' Turns an invoice's items into printable ItemLine rows. GetInvLines walks the items in order and
' drops zero-amount items unless they are marked to show anyway. It formats quantity, rate and
' amount according to each item's Calc kind, then appends three summary rows for subtotal, credit
' and total.
Option Strict On
Imports RenbeTix.Support

Public Class clsRpInv

    ''' <summary>
    ''' Item rows fill Title, Qty, Rate and Amount. Each of the three summary rows fills only one of
    ''' SubTotal, Credit or Total and leaves the other fields Nothing.
    ''' </summary>
    Public Structure ItemLine
        Dim Title As String
        Dim Qty As String
        Dim Rate As String
        Dim Amount As String
        Dim Credit As String
        Dim SubTotal As String
        Dim Total As String
    End Structure

    Public Structure PayLine
        Dim Title As String
        Dim Number As String
        Dim Amount As String
    End Structure

    Public Shared Function GetInvLines(ByVal ao_Inv As clsInv) As ArrayList
        Dim lb_PrintQty As Boolean = False
        Dim lo_ItmRV As clsInvoiceItems
        Dim lo_LinesAL As New ArrayList
        Dim lo_Line, lo_Blank As ItemLine

        For Each lo_ItmRV In ao_Inv.ItmAL
            ' Discount, misc, custom, vanishing-credit and blank items are marked PrintZero, so
            ' they are listed even when their amount is 0.
            If lo_ItmRV.Calc = cEnumB.InvCalc.Discount Or lo_ItmRV.Calc = cEnumB.InvCalc.Misc Or lo_ItmRV.Calc = cEnumB.InvCalc.Custom Or lo_ItmRV.Calc = cEnumB.InvCalc.CrVanishing Or lo_ItmRV.Calc = cEnumB.InvCalc.Blank Then
                'Discounts, Misc, Custom, Credit
                lo_ItmRV.PrintZero = True
            End If
            ' An item with amount 0 and PrintZero False is left out entirely; any nonzero amount
            ' is always listed.
            If lo_ItmRV.PrintZero = True Or (lo_ItmRV.PrintZero = False And lo_ItmRV.Amount <> 0) Then

                ' lo_Blank is never assigned, so copying it clears every field and nothing from
                ' the previous row carries over.
                lo_Line = lo_Blank
                Select Case lo_ItmRV.Calc
                    Case cEnumB.InvCalc.Blank
                        lo_Line.Title = "<Blank Line>"
                    Case Else
                        lo_Line.Title = lo_ItmRV.Title
                End Select

                Select Case lo_ItmRV.Calc
                    Case cEnumB.InvCalc.Discount, cEnumB.InvCalc.Misc, cEnumB.InvCalc.Custom, cEnumB.InvCalc.CrVanishing
                        'Discounts, Misc, Custom, Credit
                        lo_Line.Qty = ""
                        lo_Line.Rate = ""
                        lo_Line.Amount = ""

                    Case cEnumB.InvCalc.Blank
                        ' A blank line gets single spaces in its three value columns rather than
                        ' empty strings.
                        lo_Line.Qty = " "
                        lo_Line.Rate = " "
                        lo_Line.Amount = " "

                    Case cEnumB.InvCalc.NetInvLine, cEnumB.InvCalc.Fixed, cEnumB.InvCalc.PreTaxInvLine, cEnumB.InvCalc.Taxes, cEnumB.InvCalc.TxPreBal
                        'Invoice line without Qty or Rate
                        lo_Line.Qty = ""
                        lo_Line.Rate = ""
                        lo_Line.Amount = Format(lo_ItmRV.Amount, "#,##0.00")

                    Case cEnumB.InvCalc.PrevBalMs
                        lo_Line.Qty = ""
                        lo_Line.Rate = ""
                        ' This kind prints the invoice's PreBalRemainderTtl instead of the item's
                        ' own Amount.
                        lo_Line.Amount = Format(ao_Inv.PreBalRemainderTtl, "#,##0.00")


                    Case cEnumB.InvCalc.Formula
                        If lo_ItmRV.PrintCount Then
                            ' "0.00####" keeps at least two and at most six decimals, so 2.5
                            ' prints "2.50" and 1.1234567 prints "1.123457".
                            lo_Line.Qty = Format(CDbl(lo_ItmRV.QtyCount), "0.00####")
                            lb_PrintQty = True
                        Else
                            lo_Line.Qty = ""
                        End If

                        ' With a fixed amount the rate column is left empty and only the amount
                        ' shows.
                        If lo_ItmRV.UseFixedAmt Then
                            lo_Line.Rate = ""
                            lo_Line.Amount = Format(lo_ItmRV.Amount, "#,##0.00")
                        Else

                            If lo_ItmRV.PrintRate Then
                                lb_PrintQty = True
                                lo_Line.Rate = Format(CDbl(lo_ItmRV.Rate), "0.00####")
                            Else
                                lo_Line.Rate = ""
                            End If

                            lo_Line.Amount = Format(lo_ItmRV.Amount, "#,##0.00")

                        End If

                    Case Else

                        If lo_ItmRV.PrintCount Then
                            lb_PrintQty = True
                            lo_Line.Qty = Format(CDbl(lo_ItmRV.QtyCount), "0.00####")
                        Else
                            lo_Line.Qty = ""
                        End If

                        If lo_ItmRV.PrintRate Then
                            lb_PrintQty = True
                            lo_Line.Rate = Format(CDbl(lo_ItmRV.Rate), "0.00####")
                        Else
                            lo_Line.Rate = ""
                        End If

                        ' "#,##0.00" groups thousands and fixes two decimals, so 1234.5 prints
                        ' "1,234.50".
                        lo_Line.Amount = Format(lo_ItmRV.Amount, "#,##0.00")

                End Select
                lo_LinesAL.Add(lo_Line)
            End If
        Next

        ' The summary rows come after all items, in the order subtotal, credit, total, so they are
        ' always the last three entries of the list.
        lo_Line = lo_Blank
        lo_Line.SubTotal = Format(ao_Inv.InvSubTotal, "#,##0.00")
        lo_LinesAL.Add(lo_Line)
        lo_Line = lo_Blank
        lo_Line.Credit = Format(ao_Inv.InvCredit, "#,##0.00")
        lo_LinesAL.Add(lo_Line)
        lo_Line = lo_Blank
        lo_Line.Total = Format(ao_Inv.InvTotal, "#,##0.00")
        lo_LinesAL.Add(lo_Line)

        Return lo_LinesAL
    End Function

    Public Shared Function GetPyPayLines(ByVal ao_Py As String) As ArrayList
        Dim lo_PayLinesAL As New ArrayList
        Dim lo_PayLine As PayLine
        Dim li_Count As Integer = 0

        Return lo_PayLinesAL
    End Function

End Class
