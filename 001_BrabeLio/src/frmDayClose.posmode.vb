' Builds the printed order list for a POS-mode day close. It reads the first order ID since the
' last close and the order date number from DB parameters, loads that day's orders sorted by order
' type with one SQL query, and loads their payment details with one LINQ query. It then walks the
' orders once. Order lines print under a heading for each order type. At each type change, the
' previous type's payments print in two five-slot buckets chosen by the order's iGRec flag, and
' are folded into grand buckets that are summarised after the last type. The result is a list of
' clsPrintLine, or Nothing if a parameter is not numeric or any step throws.
Option Compare Text

Partial Public Class frmDayClose
	Inherits Form

	Private Function GetOrderSummary_ByOrderType_POSMode() As List(Of clsPrintLine)
		Try
			Dim lstPrintLines As New List(Of clsPrintLine)
			Dim sDashes As String
			Dim drOrder As DataRow
			Dim i As Integer
			Dim strSQL As String = ""
			Dim FirstOrderID As String = ""
			Dim cData As clsData

			Dim dTotalCancelGrand As Decimal = 0
			Dim dTotalGrand As Decimal = 0
			Dim dTotalRec As Decimal = 0
			' Starts at -1 so that the first row with a non-negative type opens a group. The
			' summary block skips it because it checks iTypeOrder >= 0.
			Dim iTypeOrder As Decimal = -1
			Dim iTypeMoneyMove As Decimal = 0

			' LOrderCount counts non-voided orders of the current type and is reset at each type
			' change. LGrandCount counts them for the whole day and feeds the grand average.
			Dim LOrderCount As Integer = 0
			Dim LGrandCount As Integer = 0

			Dim db As New BrabeLioDataContext(g_strConnectionString)

			Dim qOrdersByType As IQueryable
			Dim item As Object

			Dim lrGRecMoneyMove As List(Of Decimal)
			Dim lrCancelMoneyMove As List(Of Decimal)

			lrGRecMoneyMove = New List(Of Decimal)
			lrCancelMoneyMove = New List(Of Decimal)

			Dim lrGRecMoneyMoveGrand As New List(Of Decimal)
			Dim lrCancelMoneyMoveGrand As New List(Of Decimal)

			' Each list has five slots, indexed by the payment detail's iType; the printouts label
			' them 0 Cash, 1 Credit Card, 2 Debit Card, 3 Check, 4 Gift Card. The per-type lists
			' are zeroed slot by slot as each group prints, while the Grand lists only accumulate.
			lrGRecMoneyMove.Add(0)
			lrGRecMoneyMove.Add(0)
			lrGRecMoneyMove.Add(0)
			lrGRecMoneyMove.Add(0)
			lrGRecMoneyMove.Add(0)
			lrGRecMoneyMoveGrand.Add(0)
			lrGRecMoneyMoveGrand.Add(0)
			lrGRecMoneyMoveGrand.Add(0)
			lrGRecMoneyMoveGrand.Add(0)
			lrGRecMoneyMoveGrand.Add(0)
			lrCancelMoneyMove.Add(0)
			lrCancelMoneyMove.Add(0)
			lrCancelMoneyMove.Add(0)
			lrCancelMoneyMove.Add(0)
			lrCancelMoneyMove.Add(0)
			lrCancelMoneyMoveGrand.Add(0)
			lrCancelMoneyMoveGrand.Add(0)
			lrCancelMoneyMoveGrand.Add(0)
			lrCancelMoneyMoveGrand.Add(0)
			lrCancelMoneyMoveGrand.Add(0)

			sDashes = ""
			' A dash string as wide as a printed line, used as a separator. A width of zero or
			' less gives an empty string.
			For i = 1 To g_iCharactersPerPrintingLine
				sDashes = sDashes & "-"
			Next
			cData = New clsData
			' Defaults to "0" when the parameter is absent, so every order ID qualifies.
			g_DBParameter.GetDBParameter("FirstID_OfLastClose", FirstOrderID, "0", False, False)
			Dim sOrderDateNo As String

			sOrderDateNo = ""
			g_DBParameter.GetDBParameter("OrderDateNumber", sOrderDateNo, "", False, False)

			' An explicitly selected date number (m_sOrderDateNo) overrides the stored parameter.
			' If both are empty, "0" is used.
			If m_sOrderDateNo.Length > 0 Then
				sOrderDateNo = m_sOrderDateNo
			ElseIf sOrderDateNo.Length = 0 Then
				sOrderDateNo = "0"
			End If

			' Sorting by OrderTypeID keeps each type's orders contiguous, so each type gets
			' exactly one heading and one summary. FirstOrderID and sOrderDateNo are concatenated
			' straight into the text.
			strSQL = "    SELECT tOrder.OrderNo, tOrder.dtTime, tOrder.dFinalTotal, ISNULL(tCustomerContact.sLastName, '') + ' ' + ISNULL(tCustomerContact.sName, '') FullName, tOrder.IsPaid, " &
			"         tOrder.OrderTypeID iType, tOrder.iStatus, tStreet.Descr, tCustomerContact.sHouseNumber, tOrderType.Descr OrderTypeDescr, tOrder.iGRec, tOrder.ID" &
			"           FROM   tOrder " &
			"    LEFT JOIN tOrderType on tOrder.OrderTypeID = tOrderType.ID " &
			"    LEFT JOIN tCustomerContact on tOrder.CustomerContactID = tCustomerContact.ID " &
			"    LEFT JOIN tStreet on tStreet.ID = tCustomerContact.StreetID " &
			"  WHERE  tOrder.ID>= " & FirstOrderID &
			"    AND tOrder.OrderDateNo = " & sOrderDateNo &
			"   ORDER BY tOrder.OrderTypeID, tOrder.OrderNo                "

			Dim dFirstOrderID As Decimal
			Dim dOrderDateNo As Decimal

			' Both strings are concatenated into strSQL. Because this parse runs before _AddTable
			' executes that SQL, non-numeric values stop here with a message and a Nothing result.
			Try
				dFirstOrderID = Decimal.Parse(FirstOrderID)
				dOrderDateNo = Decimal.Parse(sOrderDateNo)
			Catch ex As Exception
				MessageBox.Show("Error printing 3185")
				Return Nothing
			End Try

			' Yields one row per payment detail, carrying its order ID, payment type index, amount
			' and change, under the same ID and date filter as the SQL.
			qOrdersByType = From t In db.tMoneyMoveDetails
							Where t.tMoneyMove.OrderID >= dFirstOrderID AndAlso t.tMoneyMove.tOrder.OrderDateNo = dOrderDateNo
							Select t.tMoneyMove.OrderID, t.iType, t.dAmount, t.dChange
							Order By OrderID

			' Runs strSQL into cData._DataSet; the loop below reads it as Tables(0).
			cData._AddTable(strSQL, "tOrder", "OrderNo")

			lstPrintLines.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
			lstPrintLines.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
			lstPrintLines.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
			lstPrintLines.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 12, "ORDER LIST"), 1, True, False, 14, 2, 0))
			' The heading shows the selected date when one was given, otherwise today's date.
			If m_sOrderDateNo.Length > 0 Then
				lstPrintLines.Add(New clsPrintLine(m_dtOrderDateNo.ToString("dd/MM/yyyy"), 1, True, False, 12, 2, 0))
			Else
				lstPrintLines.Add(New clsPrintLine(Now.ToString("dd/MM/yyyy"), 1, True, False, 12, 2, 0))
			End If
			lstPrintLines.Add(New clsPrintLine(sDashes, 0, False, False, 10, 2, 0))


			For Each drOrder In cData._DataSet.Tables(0).Rows
				Dim tmp_Time As Date
				tmp_Time = g_GetFieldDate(drOrder("dtTime"), Now)
				' Holds the order's type ID (the SQL alias iType), not a payment type.
				iTypeMoneyMove = g_GetFieldInteger(drOrder("iType"))


				If iTypeMoneyMove <> iTypeOrder Then
					'new type tOrder

					If iTypeOrder >= 0 Then
						lstPrintLines.Add(New clsPrintLine("--------------", 2, False, False, 11, 2, 0))

						' A type is summarised only if its orders' dFinalTotal sum is positive.
						' Otherwise the bucket amounts are not cleared and print with the next
						' group that has a positive total.
						If dTotalRec > 0 Then
							Dim dTotalRecByType As Decimal = 0
							Dim dTotalCancelByType As Decimal = 0
							Dim sPaymentName As String = ""

							lstPrintLines.Add(New clsPrintLine("NORMAL", 1, False, False, 10, 2, 0))

							For i = 0 To 4
								Select Case i
									Case 0
										sPaymentName = "Cash"
									Case 1
										sPaymentName = "Credit Card"
									Case 2
										sPaymentName = "Debit Card"
									Case 3
										sPaymentName = "Check"
									Case 4
										sPaymentName = "Gift Card"
								End Select

								' Only positive slots print. Each is added to the subtotal, moved
								' into the matching grand slot, then zeroed for the next type.
								If lrGRecMoneyMove(i) > 0 Then
									lstPrintLines.Add(New clsPrintLine("  " & sPaymentName & " = " & lrGRecMoneyMove(i).ToString("#,###,##0.00"), 2, False, False, 10, 2, 0))
									dTotalRecByType += lrGRecMoneyMove(i)
									lrGRecMoneyMoveGrand(i) += lrGRecMoneyMove(i)
									lrGRecMoneyMove(i) = 0
								End If
							Next

							lstPrintLines.Add(New clsPrintLine(" SubTotal = " & dTotalRecByType.ToString("#,###,##0.00"), 2, True, False, 10, 2, 0))
							' dTotalCancelByType first takes the NORMAL subtotal. dTotalRecByType
							' is then reset, so it recounts only the iCANCEL amounts.
							dTotalCancelByType += dTotalRecByType
							dTotalRecByType = 0

							lstPrintLines.Add(New clsPrintLine("--------------", 2, False, False, 11, 2, 0))


							lstPrintLines.Add(New clsPrintLine("iCANCEL", 1, False, False, 10, 2, 0))

							For i = 0 To 4
								Select Case i
									Case 0
										sPaymentName = "Cash"
									Case 1
										sPaymentName = "Credit Card"
									Case 2
										sPaymentName = "Debit Card"
									Case 3
										sPaymentName = "Check"
									Case 4
										sPaymentName = "Gift Card"
								End Select

								If lrCancelMoneyMove(i) > 0 Then
									lstPrintLines.Add(New clsPrintLine("  " & sPaymentName & " = " & lrCancelMoneyMove(i).ToString("#,###,##0.00"), 2, False, False, 10, 2, 0))
									dTotalRecByType += lrCancelMoneyMove(i)
									lrCancelMoneyMoveGrand(i) += lrCancelMoneyMove(i)
									lrCancelMoneyMove(i) = 0
								End If
							Next

							lstPrintLines.Add(New clsPrintLine(" SubTotal = " & dTotalRecByType.ToString("#,###,##0.00"), 2, True, False, 10, 2, 0))
							dTotalCancelByType += dTotalRecByType

							lstPrintLines.Add(New clsPrintLine("---------", 2, False, False, 11, 2, 0))
							' TOTAL is NORMAL plus iCANCEL payments. For example, Cash 20.00 under
							' NORMAL and Credit Card 10.00 under iCANCEL print subtotals 20.00 and
							' 10.00 and TOTAL 30.00.
							lstPrintLines.Add(New clsPrintLine(" TOTAL = " & dTotalCancelByType.ToString("#,###,##0.00"), 2, True, False, 11, 2, 0))

							dTotalCancelGrand += dTotalCancelByType
							If LOrderCount > 0 Then
								' The average uses order totals (dFinalTotal), not payments. For
								' example, orders of 10, 20 and 30 print AVG>20.00 CNT>3.
								lstPrintLines.Add(New clsPrintLine("((" & g_cLanguage._GetStringByControlID(m_LanguageFormID, 17, "Total") & "  AVG>" & (dTotalRec / LOrderCount).ToString("#,###,##0.00") & "  CNT>" & LOrderCount.ToString("#####0") & "))", 0, False, False, 9, 2, 0))
							End If

						End If

						' Reset even when no summary printed, so the next type's count and average
						' start from zero.
						LOrderCount = 0
						dTotalRec = 0
						lstPrintLines.Add(New clsPrintLine(sDashes, 0, False, False, 10, 2, 0))
					End If

					' The heading text comes from the first row of the new type.
					lstPrintLines.Add(New clsPrintLine(g_GetFieldText(drOrder("OrderTypeDescr"), ""), 1, True, False, 12, 2, 0))
					lstPrintLines.Add(New clsPrintLine("--------------", 1, False, False, 12, 2, 0))
					iTypeOrder = iTypeMoneyMove
				End If

				' Voided orders print with a -CANCEL- marker and add nothing to the buckets,
				' totals or counts.
				If g_GetFieldInteger(drOrder("iStatus")) = enumOrderStatus.Voided Then
					lstPrintLines.Add(New clsPrintLine(
						g_GetFieldText(drOrder("Descr"), "") & " " & g_GetFieldText(drOrder("sHouseNumber"), "") & "|" & g_GetFieldDecimal(drOrder("OrderNo")).ToString("####0") & " (" & tmp_Time.ToString("HH:mm") & ") ..-CANCEL-",
						2, True, False, 8, 2, 0))
				Else
					If Not qOrdersByType Is Nothing Then
						' Scans the entire payment query once per non-voided order and keeps the
						' details whose OrderID matches the order's ID. Because item is Object,
						' these member accesses are late-bound. iType is used as a list index, so
						' any value outside 0–4 throws, and the outer Catch turns that into a
						' Nothing result.
						For Each item In qOrdersByType
							If item.OrderID = g_GetFieldDecimal(drOrder("ID")) Then
								If g_GetFieldInteger(drOrder("iGRec")) = 1 Then
									' Stores net payment. For example, 50.00 tendered with 12.50
									' change adds 37.50 to the slot.
									lrGRecMoneyMove(item.iType) += g_GetFieldDecimal(item.dAmount) - g_GetFieldDecimal(item.dChange)
								Else
									lrCancelMoneyMove(item.iType) += g_GetFieldDecimal(item.dAmount) - g_GetFieldDecimal(item.dChange)
								End If
							End If

						Next
					End If

					lstPrintLines.Add(New clsPrintLine(
						g_GetFieldText(drOrder("Descr"), "") & " " & g_GetFieldText(drOrder("sHouseNumber"), "") & "|" & g_GetFieldDecimal(drOrder("OrderNo")).ToString("####0") & " (" & tmp_Time.ToString("HH:mm") & ") ....." & g_GetFieldDecimal(drOrder("dFinalTotal")).ToString("#,###,##0.00"),
						2, True, False, 8, 2, 0))

					dTotalGrand += g_GetFieldDecimal(drOrder("dFinalTotal"))
					dTotalRec += g_GetFieldDecimal(drOrder("dFinalTotal"))

					LOrderCount += 1
					LGrandCount += 1

				End If

			Next

			'final print
			If dTotalRec > 0 AndAlso iTypeMoneyMove >= 0 Then
				' Closes the last group, which the loop never summarises because no later type
				' change follows. iTypeMoneyMove still holds the last row's type here.
				lstPrintLines.Add(New clsPrintLine("--------------", 2, False, False, 11, 2, 0))

				If dTotalRec > 0 Then
					Dim dTotalRecByType As Decimal = 0
					Dim dTotalCancelByType As Decimal = 0
					Dim sPaymentName As String = ""

					lstPrintLines.Add(New clsPrintLine("NORMAL", 1, False, False, 10, 2, 0))

					For i = 0 To 4
						Select Case i
							Case 0
								sPaymentName = "Cash"
							Case 1
								sPaymentName = "Credit Card"
							Case 2
								sPaymentName = "Debit Card"
							Case 3
								sPaymentName = "Check"
							Case 4
								sPaymentName = "Gift Card"
						End Select

						If lrGRecMoneyMove(i) > 0 Then
							lstPrintLines.Add(New clsPrintLine("  " & sPaymentName & " = " & lrGRecMoneyMove(i).ToString("#,###,##0.00"), 2, False, False, 10, 2, 0))
							dTotalRecByType += lrGRecMoneyMove(i)
							lrGRecMoneyMoveGrand(i) += lrGRecMoneyMove(i)
							lrGRecMoneyMove(i) = 0
						End If
					Next

					lstPrintLines.Add(New clsPrintLine(" SubTotal = " & dTotalRecByType.ToString("#,###,##0.00"), 2, True, False, 10, 2, 0))
					dTotalCancelByType += dTotalRecByType
					dTotalRecByType = 0

					lstPrintLines.Add(New clsPrintLine("--------------", 2, False, False, 11, 2, 0))


					lstPrintLines.Add(New clsPrintLine("iCANCEL", 1, False, False, 10, 2, 0))

					For i = 0 To 4
						Select Case i
							Case 0
								sPaymentName = "Cash"
							Case 1
								sPaymentName = "Credit Card"
							Case 2
								sPaymentName = "Debit Card"
							Case 3
								sPaymentName = "Check"
							Case 4
								sPaymentName = "Gift Card"
						End Select

						If lrCancelMoneyMove(i) > 0 Then
							lstPrintLines.Add(New clsPrintLine("  " & sPaymentName & " = " & lrCancelMoneyMove(i).ToString("#,###,##0.00"), 2, False, False, 10, 2, 0))
							dTotalRecByType += lrCancelMoneyMove(i)
							lrCancelMoneyMoveGrand(i) += lrCancelMoneyMove(i)
							lrCancelMoneyMove(i) = 0
						End If
					Next

					lstPrintLines.Add(New clsPrintLine(" SubTotal = " & dTotalRecByType.ToString("#,###,##0.00"), 2, True, False, 10, 2, 0))
					dTotalCancelByType += dTotalRecByType

					lstPrintLines.Add(New clsPrintLine("---------", 2, False, False, 11, 2, 0))
					lstPrintLines.Add(New clsPrintLine(" TOTAL = " & dTotalCancelByType.ToString("#,###,##0.00"), 2, True, False, 11, 2, 0))

					dTotalCancelGrand += dTotalCancelByType
					If LOrderCount > 0 Then
						lstPrintLines.Add(New clsPrintLine("((" & g_cLanguage._GetStringByControlID(m_LanguageFormID, 17, "Total") & "  AVG>" & (dTotalRec / LOrderCount).ToString("#,###,##0.00") & "  CNT>" & LOrderCount.ToString("#####0") & "))", 0, False, False, 9, 2, 0))
					End If

				End If
			End If

			' Two full-width dash lines separate the per-type sections from the grand summary.
			lstPrintLines.Add(New clsPrintLine(sDashes, 1, True, False, 12, 2, 0))

			lstPrintLines.Add(New clsPrintLine(sDashes, 1, True, False, 12, 2, 0))

			' dTotalCancelGrand only grows when a group with a positive total is summarised, which
			' needs at least one counted order. So when this branch runs, LGrandCount is above
			' zero and the average below never divides by zero.
			If dTotalCancelGrand > 0 Then
				Dim dTotalRecByType As Decimal = 0
				Dim dTotalCancelByType As Decimal = 0
				Dim sPaymentName As String = ""

				lstPrintLines.Add(New clsPrintLine("NORMAL TOTAL", 1, False, False, 11, 2, 0))

				For i = 0 To 4
					Select Case i
						Case 0
							sPaymentName = "Cash"
						Case 1
							sPaymentName = "Credit Card"
						Case 2
							sPaymentName = "Debit Card"
						Case 3
							sPaymentName = "Check"
						Case 4
							sPaymentName = "Gift Card"
					End Select

					' The grand slots are read but not cleared; this is their only use.
					If lrGRecMoneyMoveGrand(i) > 0 Then
						lstPrintLines.Add(New clsPrintLine("  " & sPaymentName & " = " & lrGRecMoneyMoveGrand(i).ToString("#,###,##0.00"), 2, False, False, 10, 2, 0))
						dTotalRecByType += lrGRecMoneyMoveGrand(i)
					End If
				Next

				lstPrintLines.Add(New clsPrintLine(" SubTotal = " & dTotalRecByType.ToString("#,###,##0.00"), 2, True, False, 10, 2, 0))
				dTotalCancelByType += dTotalRecByType
				dTotalRecByType = 0

				lstPrintLines.Add(New clsPrintLine("--------------", 2, False, False, 11, 2, 0))


				lstPrintLines.Add(New clsPrintLine("iCANCEL TOTAL", 1, False, False, 11, 2, 0))

				For i = 0 To 4
					Select Case i
						Case 0
							sPaymentName = "Cash"
						Case 1
							sPaymentName = "Credit Card"
						Case 2
							sPaymentName = "Debit Card"
						Case 3
							sPaymentName = "Check"
						Case 4
							sPaymentName = "Gift Card"
					End Select

					If lrCancelMoneyMoveGrand(i) > 0 Then
						lstPrintLines.Add(New clsPrintLine("  " & sPaymentName & " = " & lrCancelMoneyMoveGrand(i).ToString("#,###,##0.00"), 2, False, False, 10, 2, 0))
						dTotalRecByType += lrCancelMoneyMoveGrand(i)
					End If
				Next

				lstPrintLines.Add(New clsPrintLine(" SubTotal = " & dTotalRecByType.ToString("#,###,##0.00"), 2, True, False, 10, 2, 0))
				dTotalCancelByType += dTotalRecByType


				lstPrintLines.Add(New clsPrintLine(" TOTAL = " & dTotalCancelByType.ToString("#,###,##0.00"), 2, True, False, 10, 2, 0))


				' The day average is dTotalGrand over LGrandCount, both taken from non-voided
				' orders only.
				lstPrintLines.Add(
					New clsPrintLine("((" & g_cLanguage._GetStringByControlID(m_LanguageFormID, 17, "Total") & "  AVG>" & (dTotalGrand / LGrandCount).ToString("#,###,##0.00") & "  CNT>" & LGrandCount.ToString("#####0") & "))", 0, False, False, 9, 2, 0))

			Else

				' Reached when no group was summarised. It prints only the order-total sum. The
				' average subtracts dTotalCancelGrand, which in this branch is not positive.
				If LGrandCount > 0 Then
					lstPrintLines.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(m_LanguageFormID, 11, "  General Total = ") & (dTotalGrand).ToString("#,###,##0.00"), 2, True, False, 12, 2, 0))
					lstPrintLines.Add(New clsPrintLine("((" & g_cLanguage._GetStringByControlID(m_LanguageFormID, 17, "Total") & "  AVG>" & ((dTotalGrand - dTotalCancelGrand) / LGrandCount).ToString("#,###,##0.00") & "  CNT>" & LGrandCount.ToString("#####0") & "))", 0, False, False, 9, 2, 0))
				End If
			End If


			lstPrintLines.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
			lstPrintLines.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
			lstPrintLines.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
			lstPrintLines.Add(New clsPrintLine(".", 0, False, False, 10, 2, 0))
			' Releases the dataset filled by _AddTable once all values are copied into print
			' lines.
			cData._DataSet.Dispose()
			Return lstPrintLines
		Catch ex As Exception
			' Any exception, including an out-of-range payment index, shows this message and falls
			' through to Return Nothing, so callers must handle a Nothing list.
			g_ErrorMessage("creating delivery list", ex.Message, "Attention", False)
		End Try
		Return Nothing
	End Function

End Class
