' Builds the printed Z report for a day close and resets the order ID that marks where the next
' report's range starts. GetCloseSummary reads the FirstID_OfLastClose parameter and sums order
' lines from that ID onward into sales totals, cancellation totals and per-VAT-rate totals, using
' MergeNewItem for the rate totals. It then lays these out as clsPrintLine rows, with
' GetFormatedString padding each column. SetFirstOfLastClose writes a new value to the same
' parameter, so a summary built after it covers only orders from the new ID onward. The database
' parameter store is the only state the two methods share.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Math

Partial Public Class frmDayClose
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the report lines, or Nothing after showing an error message if any step throws. When
    ''' bAdd_Z_Counter is True the Z number comes from g_GetNext_Z_Number; otherwise the stored
    ''' Next_Z_Number parameter is only read.
    ''' </summary>
    Private Function GetCloseSummary(bAdd_Z_Counter As Boolean) As List(Of clsPrintLine)
        Try
            Dim oList As New List(Of clsPrintLine)
            Dim str As String
            Dim oRow As DataRow
            Dim sSQLSt As String = ""

            ' Sales totals from non-voided rows; the Delete* counterparts below collect the voided
            ' rows instead.
            Dim dTotalMoney As Decimal = 0
            Dim dtotalVAT As Decimal = 0
            Dim dDeleteMoney As Decimal = 0
            Dim dDeleteVAT As Decimal = 0

            Dim dDeleteCount As Decimal = 0
            Dim dPieces As Decimal = 0

            Dim oData As clsData
            Dim sFirstID_OfLastClose_Defualt As String = ""

            Dim sFirstID_OfLastClose As String = ""

            Dim oTaxes As New List(Of clsTaxItem)
            Dim iZNumber As Decimal = 0


            ' A separator of dashes exactly one printing line wide, reused between report
            ' sections.
            str = ""
            Dim oItem As clsTaxItem
            For qq As Integer = 1 To g_iCharactersPerPrintingLine
                str = str & "-"
            Next

            g_DBParameter.GetDBParameter("FirstID_OfLastClose", sFirstID_OfLastClose_Defualt, "0", False, False)
            oData = New clsData

            Dim lFirstID As Long = 0
            ' A non-numeric stored value leaves lFirstID at 0, so the query then covers every
            ' order.
            Long.TryParse(sFirstID_OfLastClose_Defualt, lFirstID)

            ' Statuses 8 and 18 are folded into one bucket, 8, in both the select list and the
            ' GROUP BY, so each distinct food, rate and group combination yields one row per
            ' bucket. Only lines with iType 0 are counted. tFood.iOrder is grouped so that it can
            ' be used in ORDER BY.
            sSQLSt = "    SELECT tFood.Descr, tFood.dVAT FoodVAT, tOrderLine.iType, tFoodGroup.Descr FoodGroupDescr, " &
                     "          SUM(tOrderLine.dPiece) dPiece, SUM(tOrderLine.dPrice) dPrice, " &
                     "        SUM(tOrderLine.dVAT ) dVAT , SUM(tOrderLine.dTotal) dTotal, case when tOrder.iStatus = 8 OR tOrder.iStatus = 18  then 8 else 0 end iStatus " &
                     "          FROM   tOrderLine " &
                     "    left join tOrder on tOrder.ID = tOrderLine.OrderID " &
                     "         left join tFood on tFood.ID = tOrderLine.FoodID " &
                     "         left join tFoodGroup on tFood.FoodGroupID  = tFoodGroup.ID " &
                     "      WHERE tOrderLine.iType = 0 AND tOrder.ID>= " & lFirstID.ToString() &
                     " GROUP BY tFood.Descr, tFood.dVAT, tOrderLine.iType, tFoodGroup.Descr, case when tOrder.iStatus = 8 OR tOrder.iStatus = 18 then 8 else 0 end, tFood.iOrder " &
                     "      ORDER BY tFoodGroup.Descr, tFood.iOrder                "


            oData._AddTable(sSQLSt, "tOrderLine", "Descr")
            For Each oRow In oData._DataSet.Tables(0).Rows()
                ' Rows whose status bucket equals enumOrderStatus.Voided count only toward
                ' cancellations; every other row counts as a sale and feeds the per-rate tax list.
                If (g_GetFieldInteger(oRow("iStatus")) = enumOrderStatus.Voided) Then
                    dDeleteCount = dDeleteCount + g_GetFieldDecimal(oRow("dPiece"))
                    dDeleteVAT = dDeleteVAT + g_GetFieldDecimal(oRow("dVAT"))
                    dDeleteMoney = dDeleteMoney + g_GetFieldDecimal(oRow("dTotal"))
                Else
                    dPieces = dPieces + g_GetFieldDecimal(oRow("dPiece"))
                    dtotalVAT = dtotalVAT + g_GetFieldDecimal(oRow("dVAT"))
                    dTotalMoney = dTotalMoney + g_GetFieldDecimal(oRow("dTotal"))
                    ' FoodVAT is the rate used as the merge key, so lines from different foods
                    ' with the same rate accumulate into one tax row; dPrice is passed as the
                    ' ex-VAT amount.
                    MergeNewItem(oTaxes, g_GetFieldDecimal(oRow("FoodVAT")), g_GetFieldDecimal(oRow("dVAT")), g_GetFieldDecimal(oRow("dPrice")))
                End If
            Next


            If bAdd_Z_Counter = True Then
                iZNumber = g_GetNext_Z_Number()
            Else
                g_DBParameter.GetDBParameter("Next_Z_Number", iZNumber, 1.0, False, False)
            End If


            oList.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            oList.Add(New clsPrintLine("Z REPORT", 0, True, False, 13, 2, 0))
            oList.Add(New clsPrintLine("CLERK :" & g_SelectedUserName, 0, False, False, 10, 2, 0))
            oList.Add(New clsPrintLine(" Z   " & iZNumber.ToString("###########0") & "     LEVEL   1", 0, False, False, 10, 2, 0))
            oList.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))

            ' The variable is reused here to hold the P.O.S. number; its first-ID value was
            ' already parsed into lFirstID.
            g_DBParameter.GetDBParameter("P.O.S.Number", sFirstID_OfLastClose_Defualt, "1", False, False)
            oList.Add(New clsPrintLine(" P.O.S. " & sFirstID_OfLastClose_Defualt, 0, False, False, 10, 2, 0))

            Try
                ' A failure while formatting the time only drops the time line and its blank line;
                ' the rest of the report is still built.
                oList.Add(New clsPrintLine("   Time: " & DateTime.Parse(Now).ToString("dd/MM/yyyy AT HH:mm:ss"), 0, False, False, 10, 2, 0))
                oList.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            Catch ex As Exception

            End Try

            oList.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            oList.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))

            ' Tax rows print in ascending VAT percent, for example 5, 13, 24.
            oTaxes.Sort(Function(x, y)
                            If x._VATPercent = y._VATPercent Then
                                Return 0
                            ElseIf x._VATPercent < y._VATPercent Then
                                Return -1
                            Else
                                Return 1
                            End If
                        End Function)
            oList.Add(New clsPrintLine("  ****  TAXES  ****", 1, True, False, 12, 2, 0))
            ' Four columns, each a quarter of the line. With a 42-character line, CInt(10.5)
            ' rounds to even and gives 10 per column, so 40 characters are used.
            oList.Add(New clsPrintLine(GetFormatedString("VAT Name", CInt(g_iCharactersPerPrintingLine * 0.25), False) &
                                       GetFormatedString("ExVAT", CInt(g_iCharactersPerPrintingLine * 0.25), True) &
                                       GetFormatedString("VAT", CInt(g_iCharactersPerPrintingLine * 0.25), True) &
                                       GetFormatedString("Total", CInt(g_iCharactersPerPrintingLine * 0.25), True),
                                       0, False, False, 9, -2, 0))
            oList.Add(New clsPrintLine(str, 0, False, False, 10, 2, 0))
            For Each oItem In oTaxes
                oList.Add(New clsPrintLine(GetFormatedString(oItem._VATPercent.ToString("##0.00"), CInt(g_iCharactersPerPrintingLine * 0.25), False) &
                                           GetFormatedString((oItem._exVAT).ToString("#,###,##0.00"), CInt(g_iCharactersPerPrintingLine * 0.25), True) &
                                           GetFormatedString((oItem._VAT).ToString("#,###,##0.00"), CInt(g_iCharactersPerPrintingLine * 0.25), True) &
                                           GetFormatedString((oItem._exVAT + oItem._VAT).ToString("#,###,##0.00"), CInt(g_iCharactersPerPrintingLine * 0.25), True),
                                           0, False, False, 9, -2, 0))

            Next
            oList.Add(New clsPrintLine(str, 0, False, False, 10, -4, -4))
            ' The Tax Totals ex-VAT figure is total money minus total VAT over the non-voided
            ' rows; it is computed here rather than summed from the per-rate dPrice values above.
            oList.Add(New clsPrintLine(GetFormatedString("Tax Totals", CInt(g_iCharactersPerPrintingLine * 0.25), False) &
                                       GetFormatedString((dTotalMoney - dtotalVAT).ToString("#,###,##0.00"), CInt(g_iCharactersPerPrintingLine * 0.25), True) &
                                       GetFormatedString(dtotalVAT.ToString("#,###,##0.00"), CInt(g_iCharactersPerPrintingLine * 0.25), True) &
                                       GetFormatedString(dTotalMoney.ToString("#,###,##0.00"), CInt(g_iCharactersPerPrintingLine * 0.25), True),
                                       0, False, False, 9, -2, 0))

            oList.Add(New clsPrintLine(str, 0, False, False, 10, 2, 0))
            oList.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))


            oList.Add(New clsPrintLine(" STATISTICS", 1, True, False, 12, 2, 0))
            oList.Add(New clsPrintLine(str, 0, False, False, 10, -4, -4))
            oList.Add(New clsPrintLine("  ****  SALES  ****", 1, True, False, 12, 2, 0))
            ' In the statistics sections the label takes 40% of the line, followed by fixed 6- and
            ' 10-character columns. On a 40-character line that gives 16+6+10 = 32.
            oList.Add(New clsPrintLine(GetFormatedString("        ", CInt(g_iCharactersPerPrintingLine * 0.4), False) &
                                       GetFormatedString("QTY", 6, True) &
                                       GetFormatedString("TRN", 10, True),
                                       0, False, False, 9, -2, 0))
            oList.Add(New clsPrintLine(str, 0, False, False, 10, -2, 0))
            oList.Add(New clsPrintLine(GetFormatedString("Delivery Items", CInt(g_iCharactersPerPrintingLine * 0.4), False) &
                                       GetFormatedString(dPieces.ToString("####0"), 6, True) &
                                       GetFormatedString(dTotalMoney.ToString("#,###,##0.00"), 10, True),
                                       0, False, False, 9, -2, 0))


            oList.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            oList.Add(New clsPrintLine("  ****  CANCELETIONS  ****", 1, True, False, 12, 2, 0))
            oList.Add(New clsPrintLine(GetFormatedString("Canceled Items", CInt(g_iCharactersPerPrintingLine * 0.4), False) &
                                       GetFormatedString(dDeleteCount.ToString("####0"), 6, True) &
                                       GetFormatedString(dDeleteMoney.ToString("#,###,##0.00"), 10, True),
                                       0, False, False, 9, -2, 0))

            oList.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            oList.Add(New clsPrintLine("  ****  PAYMENT  ****", 1, True, False, 12, 2, 0))
            ' PAYMENT TOTAL repeats the non-voided piece count and money already shown for
            ' Delivery Items.
            oList.Add(New clsPrintLine(GetFormatedString("TOTAL", CInt(g_iCharactersPerPrintingLine * 0.4), False) &
                                       GetFormatedString(dPieces.ToString("####0"), 6, True) &
                                       GetFormatedString(dTotalMoney.ToString("#,###,##0.00"), 10, True),
                                       0, False, False, 9, -2, 0))

            oList.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            oList.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))


            oList.Add(New clsPrintLine(".", 0, False, False, 10, 2, 0))

            ' If anything above throws, control jumps to the Catch and this Dispose is skipped.
            oData._DataSet.Dispose()

            Return oList
        Catch ex As Exception
            g_ErrorMessage("creating close list", ex.Message, "Attention", False)
        End Try

        Return Nothing
    End Function

    ''' <summary>
    ''' Returns pStr forced to exactly iLen characters. Shorter text is padded with spaces on the
    ''' left when right-aligned, or on the right otherwise. Longer text is cut, keeping the
    ''' rightmost characters when right-aligned, so "1,234,567.00" at width 10 becomes "234,567.00".
    ''' </summary>
    Private Function GetFormatedString(pStr As String, iLen As Integer, bAlignRight As Boolean) As String
        If Len(pStr) < iLen Then
            If (bAlignRight = True) Then
                Return Space(iLen - Len(pStr)) & pStr
            Else
                Return pStr & Space(iLen - Len(pStr))
            End If
        ElseIf Len(pStr) > iLen Then
            If (bAlignRight = True) Then
                Return Strings.Right(pStr, iLen)
            Else
                Return Strings.Left(pStr, iLen)
            End If
        Else
            Return pStr
        End If
    End Function


    ''' <summary>
    ''' Stores in FirstID_OfLastClose the lowest order ID whose iStatus is not 10; GetCloseSummary
    ''' uses that stored value as its lower bound. When no such order exists, the fallback in the
    ''' query moves the bound past every existing order, or to 0 for an empty table. The parameter
    ''' is written only when the query returns a row.
    ''' </summary>
    Private Sub SetFirstOfLastClose()
        Try

            Dim oList As New List(Of clsPrintLine)
            Dim sSQLSt As String = ""
            Dim sFirstID_OfLastClose_Defualt As String = ""

            Dim oData As clsData

            Dim dNewFirstID As Decimal = 0


            oData = New clsData

            g_DBParameter.GetDBParameter("FirstID_OfLastClose", sFirstID_OfLastClose_Defualt, "0", False, False)

            ' MIN returns a single row even when no order matches. In that case the next ID after
            ' the largest existing one is used.
            sSQLSt = "    SELECT ISNULL(min(tOrder.ID), (SELECT ISNULL(max(tAll.ID) + 1, 0) FROM tOrder tAll)) ID " &
                     "  FROM   tOrder " &
                     "  WHERE iStatus != 10   "

            oData._AddTable(sSQLSt, "tOrder", "ID")
            If (Not oData._DataSet Is Nothing) _
            AndAlso (oData._DataSet.Tables.Count > 0) _
            AndAlso (oData._DataSet.Tables(0).Rows.Count > 0) Then
                ' The ID passes through g_GetFieldDecimal, so the stored text is the decimal's
                ' string form.
                g_DBParameter.SetDBParameter("FirstID_OfLastClose", g_GetFieldDecimal(oData._DataSet.Tables(0).Rows(0)("ID")).ToString(), False, False)
            End If

            oData._DataSet.Dispose()
        Catch ex As Exception
            g_ErrorMessage("closing day", ex.Message, "Attention", False)
        End Try
    End Sub

    ''' <summary>
    ''' Adds one row's VAT and ex-VAT amounts into the list entry whose VATPercent is exactly equal,
    ''' creating that entry when none exists. For example, calls with (10, 1, 10) then (10, 2, 20)
    ''' leave one item with VAT 3 and ex-VAT 30. The lookup is a linear scan that stops at the first
    ''' match, so the list keeps one entry per rate.
    ''' </summary>
    Private Sub MergeNewItem(ByRef List As List(Of clsTaxItem), VATPercent As Decimal, VAT As Decimal, exVAT As Decimal)
        Dim oItem As clsTaxItem
        Dim oSelectedItem As clsTaxItem = Nothing

        For Each oItem In List
            If oItem._VATPercent = VATPercent Then
                oSelectedItem = oItem
                Exit For
            End If
        Next
        If (oSelectedItem Is Nothing) Then
            oSelectedItem = New clsTaxItem(VATPercent, VAT, exVAT)
            List.Add(oSelectedItem)

        Else
            oSelectedItem._VAT = oSelectedItem._VAT + VAT
            oSelectedItem._exVAT = oSelectedItem._exVAT + exVAT
        End If
    End Sub

End Class
