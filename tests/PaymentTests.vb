Imports System.IO
Imports System.Reflection
Imports BrabeLio
Imports Xunit

''' <summary>
''' Payment, receipts, refunds, money moves and the day close, from the screens a user opens in a
''' BrabeLio session in POS mode. Prints go to the CUPS PDF queue and are read back with pdftotext.
''' </summary>
<Collection("Forms")>
Public Class PaymentTests

    <Fact>
    Public Sub Payment_CashWithChange_PaysTheOrderAndWritesItsMoneyMove()
        Using s As BrabeLioSession = StartShop()
            ' The test counts on this row being the note behind the cash console's first button:
            ' 20 given against 12.50 owed is what yields the 7.50 change asserted inside the
            ' handler.
            s.Execute("INSERT INTO tMoneyType (Descr, dAmount) VALUES ('20', 20)")
            Dim OrderID As Decimal = AddOrder(s, "Souvlaki", 12.5D)
            OpenOrder(s, OrderID)

            ' Finalising with no cash given only fills in the amount owed; a 20 note then pays.
            s.Answer(Of frmPayment)(Sub(frm)
                                        ' The cash panel is opened first, so the finalise button
                                        ' below acts on the cash amount.
                                        frm.UcPaymentConsole1.btnCash.PerformClick()
                                        frm.btnFinilizeCash.PerformClick()
                                        Assert.Equal(12.5D, frm.txtCash.Value)
                                        ' Cash is cleared to zero so that the note alone makes the
                                        ' amount given: 0 + 20 = 20, and 20 − 12.50 = 7.50 change.
                                        frm.txtCash.Value = 0
                                        frm.UcCashConsole1._CashList._Children(0)._AddButton.PerformClick()
                                        Assert.Equal(7.5D, frm.txtChange.Value)
                                        ' This second finalise has 20 in hand against 12.50 owed,
                                        ' so it pays the order rather than filling in the amount
                                        ' owed.
                                        frm.btnFinilizeCash.PerformClick()
                                    End Sub)
            ' The click shows frmPayment and the handler registered above drives it, so the checks
            ' below see the order only after the form has closed.
            s.Main.btnPayment.PerformClick()

            Assert.True(CBool(s.Scalar("SELECT IsPaid FROM tOrder WHERE ID = @p0", OrderID)))
            ' The format is iType|dAmount|dChange|dFactor. Here it is one cash row (type 0) of
            ' 20.00 given, 7.50 change and factor 1.
            Assert.Equal("0|20.00|7.50|1", MoneyMoveDetails(s, OrderID))
            ' A paid order ends at status 5, the same status AddPaidOrder gives its delivered
            ' orders.
            Assert.Equal(5, s.Scalar("SELECT iStatus FROM tOrder WHERE ID = @p0", OrderID))
            ' Once the order is paid, the payment button is turned off for it.
            Assert.False(s.Main.btnPayment.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Payment_SplitOverCardAndCheque_AsksTheCardNumber()
        ' The settings allow card and cheque payments and turn on the card-number prompt that the
        ' handler trips on purpose.
        Using s As BrabeLioSession = StartShop("PaymentAllowCreditCard", "1", "PaymentCreditCardAskNumber", "1", "PaymentAllowCheck", "1")
            Dim OrderID As Decimal = AddOrder(s, "Gyros", 30D)
            OpenOrder(s, OrderID)

            s.Answer(Of frmPayment)(Sub(frm)
                                        frm.UcPaymentConsole1.btnCrediCard.PerformClick()
                                        frm.txtAmountToCharge.Value = 10D
                                        ' No card number is typed yet, so this finalise only
                                        ' raises the prompt checked after the form closes and
                                        ' charges nothing.
                                        frm.btnFinalizeCreditCard.PerformClick()
                                        frm.txtsCreditCardNo.Text = "4111"
                                        ' With the number typed, the same button now charges the
                                        ' 10 entered above.
                                        frm.btnFinalizeCreditCard.PerformClick()
                                        frm.UcPaymentConsole1.btnCheck.PerformClick()
                                        ' The cheque panel offers the rest of the order: 30 − 10
                                        ' charged by card = 20.
                                        Assert.Equal(20D, frm.txtAmountToCharge.Value)
                                        ' Cheques are finalised with the card's finalise button,
                                        ' which takes the 20 offered.
                                        frm.btnFinalizeCreditCard.PerformClick()
                                    End Sub)
            s.Main.btnPayment.PerformClick()

            Assert.Contains("Please, provide the card number.", s.Messages)
            ' Rows come in the order they were written, so the card's 10 comes before the cheque's
            ' 20. Card is type 1 and cheque type 3, each with factor 1 and no change.
            Assert.Equal("1|10.00|0.00|1" & vbLf & "3|20.00|0.00|1", MoneyMoveDetails(s, OrderID))
            ' The card number is stored on the card's own detail row and not on the cheque's.
            Assert.Equal("4111", s.Scalar("SELECT sCreditCardNo FROM tMoneyMoveDetail WHERE iType = 1"))
            Assert.True(CBool(s.Scalar("SELECT IsPaid FROM tOrder WHERE ID = @p0", OrderID)))
        End Using
    End Sub

    ''' <summary>
    ''' Reset after a part paid by card owes the whole total again, and the card takes all of it.
    ''' </summary>
    <Fact>
    Public Sub Payment_CardAfterAReset_TakesTheWholeTotal()
        Using s As BrabeLioSession = StartShop("PaymentAllowCreditCard", "1")
            Dim OrderID As Decimal = AddOrder(s, "Gyros", 30D)
            OpenOrder(s, OrderID)

            ' The amount is captured inside the handler and checked only after the payment form
            ' has closed.
            Dim dCharge As Decimal = 0
            s.Answer(Of frmPayment)(Sub(frm)
                                        frm.UcPaymentConsole1.btnCrediCard.PerformClick()
                                        frm.txtAmountToCharge.Value = 10D
                                        frm.btnFinalizeCreditCard.PerformClick()
                                        frm.UcPaymentConsole1.btnCrediCard.PerformClick()
                                        ' The reset comes after 10 was charged, so the owed amount
                                        ' should go back from 20 to the full 30.
                                        frm.btnReset.PerformClick()
                                        frm.UcPaymentConsole1.btnCrediCard.PerformClick()
                                        dCharge = frm.txtAmountToCharge.Value
                                        frm.btnFinalizeCreditCard.PerformClick()
                                    End Sub)
            s.Main.btnPayment.PerformClick()

            ' If the 10 charged before the reset still counted, the card would offer 20 here
            ' instead of 30.
            Assert.Equal(30D, dCharge)
            ' There is a single row of 30, so the charge of 10 from before the reset left no
            ' detail row behind.
            Assert.Equal("1|30.00|0.00|1", MoneyMoveDetails(s, OrderID))
        End Using
    End Sub

    ''' <summary>
    ''' Reset after a gift card paid part gives the card its balance back for this payment.
    ''' </summary>
    <Fact>
    Public Sub Payment_GiftCardAfterAReset_HasItsBalanceBack()
        Using s As BrabeLioSession = StartShop("PaymentAllowGiftCard", "1")
            ' The detail row below joins to this card through MAX(ID), so it must be inserted
            ' right after the card.
            s.Execute("INSERT INTO tGiftCard (sNo, IsValid, dtDateIssued) VALUES ('GC1001', 1, @p0)", Today)
            ' The balance of 10 is below the 12.50 owed, so the card can cover only part of the
            ' order.
            s.Execute("INSERT INTO tGiftCardDetail (GiftCardID, dOriginalAmount, dCurrentAmount, dtDateIssued) SELECT MAX(ID), 10, 10, @p0 FROM tGiftCard", Today)
            Dim OrderID As Decimal = AddOrder(s, "Pita", 12.5D)
            OpenOrder(s, OrderID)

            Dim dCharge As Decimal = 0
            s.Answer(Of frmPayment)(Sub(frm)
                                        frm.UcPaymentConsole1.btnGiftCard.PerformClick()
                                        frm.txtGiftCardNo.Text = "GC1001"
                                        ' This first approval takes the whole balance of 10,
                                        ' leaving the card at 0 until the reset.
                                        frm.btnApproveGiftCard.PerformClick()
                                        frm.btnReset.PerformClick()
                                        frm.UcPaymentConsole1.btnGiftCard.PerformClick()
                                        frm.txtGiftCardNo.Text = "GC1001"
                                        ' The card offers the smaller of its balance and the
                                        ' amount owed. Seeing 10 and not 0 here proves the reset
                                        ' gave the balance back.
                                        dCharge = frm.txtAmountToChargeGiftCard.Value
                                        frm.btnApproveGiftCard.PerformClick()
                                        ' Cash covers what the card can't: 12.50 − 10 = 2.50.
                                        frm.UcPaymentConsole1.btnCash.PerformClick()
                                        frm.txtCash.Value = 2.5D
                                        frm.btnFinilizeCash.PerformClick()
                                    End Sub)
            s.Main.btnPayment.PerformClick()

            Assert.Equal(10D, dCharge)
            ' There is one gift-card row (type 4) of 10 followed by one cash row of 2.50, which
            ' together make 12.50.
            Assert.Equal("4|10.00|0.00|1" & vbLf & "0|2.50|0.00|1", MoneyMoveDetails(s, OrderID))
            ' The balance ends at 10 − 10 = 0, so the charge made before the reset was not drawn
            ' from the card a second time.
            Assert.Equal(0D, CDec(s.Scalar("SELECT dCurrentAmount FROM tGiftCardDetail")))
        End Using
    End Sub

    <Fact>
    Public Sub Payment_GiftCard_DrawsTheCardDown()
        Using s As BrabeLioSession = StartShop("PaymentAllowGiftCard", "1")
            s.Execute("INSERT INTO tGiftCard (sNo, IsValid, dtDateIssued) VALUES ('GC1001', 1, @p0)", Today)
            s.Execute("INSERT INTO tGiftCardDetail (GiftCardID, dOriginalAmount, dCurrentAmount, dtDateIssued) SELECT MAX(ID), 30, 30, @p0 FROM tGiftCard", Today)
            Dim OrderID As Decimal = AddOrder(s, "Pita", 12.5D)
            OpenOrder(s, OrderID)

            ' A number no card has cannot be charged.
            s.Answer(Of frmPayment)(Sub(frm)
                                        frm.UcPaymentConsole1.btnGiftCard.PerformClick()
                                        frm.txtGiftCardNo.Text = "GC9999"
                                        ' An unknown card number leaves the approve button off, so
                                        ' no charge can be made against it.
                                        Assert.False(frm.btnApproveGiftCard.Enabled)
                                        frm.txtGiftCardNo.Text = "GC1001"
                                        ' The balance of 30 covers the 12.50 owed, so the whole
                                        ' owed amount is offered.
                                        Assert.Equal(12.5D, frm.txtAmountToChargeGiftCard.Value)
                                        frm.btnApproveGiftCard.PerformClick()
                                    End Sub)
            s.Main.btnPayment.PerformClick()

            Assert.Equal("4|12.50|0.00|1", MoneyMoveDetails(s, OrderID))
            ' The card is drawn down by exactly the charge: 30 − 12.50 = 17.50.
            Assert.Equal(17.5D, CDec(s.Scalar("SELECT dCurrentAmount FROM tGiftCardDetail")))
        End Using
    End Sub

    <Fact>
    Public Sub GreekReceipt_LandsInTheRegisterFolderInCodePage1253()
        ' The folder is emptied and made again so that the single file asserted below can only
        ' have come from this order.
        Dim sFolder As String = Path.Combine(Path.GetTempPath(), "paytests-register")
        If Directory.Exists(sFolder) Then Directory.Delete(sFolder, True)
        Directory.CreateDirectory(sFolder)
        ' These settings point receipt output at the temporary folder. Their numeric values are
        ' used as given.
        Using s As BrabeLioSession = StartShop("PostCodeCountry", "2", "sRegisterMachinePrintingFolder", sFolder, "CashRegisterBrand", "0")
            ' AddLine attaches each new food to the newest tax table, so the food added next gets
            ' this table with its empty register VAT number.
            s.Execute("INSERT INTO tTaxTable (Descr, sRegisterMachineVATNo) VALUES ('ΦΠΑ 24', '')")
            Dim OrderID As Decimal = AddOrder(s, "Μουσακάς", 12.5D)
            OpenOrder(s, OrderID)

            ' No payment while a food's tax table has no register VAT number.
            s.Main.btnPayment.PerformClick()
            ' The refusal message names the food whose tax table is missing the number.
            Assert.Contains(s.Messages, Function(m) m.Contains("Μουσακάς"))
            Assert.False(CBool(s.Scalar("SELECT IsPaid FROM tOrder WHERE ID = @p0", OrderID)))

            ' Giving the tax table a register VAT number is what lets the second payment attempt
            ' go through.
            s.Execute("UPDATE tTaxTable SET sRegisterMachineVATNo = '2'")
            s.Answer(Of frmPayment)(Sub(frm)
                                        frm.UcPaymentConsole1.btnCash.PerformClick()
                                        frm.txtCash.Value = 12.5D
                                        frm.btnFinilizeCash.PerformClick()
                                    End Sub)
            ' This handler answers the print question raised after the payment, and its button is
            ' what leads to the receipt file being written.
            s.Answer(Of frmAskPrintReceipt)(Sub(frm) frm.btnReturnPrint.PerformClick())
            s.Main.btnPayment.PerformClick()

            Dim aFiles() As String = Directory.GetFiles(sFolder)
            Assert.Single(aFiles)
            ' The file name ends in "__", the order ID written with no decimals, and ".TXT", so ID
            ' 7 gives "…__7.TXT".
            Assert.EndsWith("__" & OrderID.ToString("0") & ".TXT", aFiles(0))
            ' The file is read in code page 1253, the Windows Greek code page, because that is the
            ' encoding the register file is expected to use.
            Dim sReceipt As String = File.ReadAllText(aFiles(0), Text.Encoding.GetEncoding(1253))
            ' The line holds the group name, the food name in upper case cut to six letters, and
            ' the quantity and price with comma decimals.
            Assert.Contains("S/GRILL ΜΟΥΣΑΚ/1,00/12,50/0/2/", sReceipt)
            Assert.Contains("CR/12,50/1", sReceipt)
            ' After the receipt is written, the order carries an iGRec of 1.
            Assert.Equal(1, s.Scalar("SELECT iGRec FROM tOrder WHERE ID = @p0", OrderID))
            Assert.False(s.Main.btnPayment.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Bill_PrintsTheReceiptAndTheKitchenTicketInEachLayout()
        Using s As BrabeLioSession = StartShop()
            ' An order sent to the kitchen (a new one has no bill while bAfterOrderAccept_NoEdit is on).
            Dim OrderID As Decimal = AddOrder(s, "Kleftiko", 14D, 1)
            OpenOrder(s, OrderID)
            s.Main.lblOneOrderLowerDescr_Click()
            ' Only PDFs written from about this moment on are read back by Printed, so output from
            ' earlier tests is ignored.
            Dim dtStart As Date = Now

            ' The loop opens the bill once for each of the six print layouts, 0 to 5.
            For iLayout As Integer = 0 To 5
                ' The layout the setting DefaultPrintLayout gives (frmSetup writes both).
                mainModule.g_iPrintOutFormat = iLayout
                s.Answer(Of frmCalculation)(Sub(frm)
                                                Assert.Contains("Kleftiko", frm.txtReceipt.Text)
                                                Assert.Contains("14.00", frm.txtReceipt.Text)
                                                ' The receipt is printed only in layout 0, while the
                                                ' kitchen ticket is printed in all six, giving 1 + 6
                                                ' = 7 PDFs that mention Kleftiko.
                                                If iLayout = 0 Then frm.btnPrintReceipt.PerformClick()
                                                frm.btnPrintOrder.PerformClick()
                                                frm.btnClose.PerformClick()
                                            End Sub)
                ' Each click opens a new frmCalculation, and the handler registered just before it
                ' answers that form.
                s.Main.ucOneOrderControl.btnCalculation.PerformClick()
            Next

            Dim lPrinted As List(Of String) = Printed(dtStart, "Kleftiko", 7)
            Assert.Equal(7, lPrinted.Count)
            ' Of the seven prints, exactly one is the receipt. It is told apart by the order type
            ' heading, the total and the unpaid mark.
            Assert.Single(lPrinted, Function(t) t.Contains("** Take Away **") AndAlso t.Contains("TOTAL") AndAlso t.Contains("NOT PAID"))
        End Using
    End Sub

    <Fact>
    Public Sub Refund_OfAPaidOrder_WritesTheRefundAndReprintsItsReceipt()
        Using s As BrabeLioSession = StartShop("PostCodeCountry", "3")
            ' The order starts out paid and carries a cash money move, which is what the refund
            ' screens list.
            Dim OrderID As Decimal = AddPaidOrder(s, "Cheeseburger", 9.5D)
            Dim dtStart As Date = Now

            s.Answer(Of frmSelectOrder)(Sub(frm)
                                            frm.grdOrder.Rows(0).Selected = True
                                            frm.btnNext.PerformClick()
                                        End Sub)
            s.Answer(Of frmSelectOrderDetail)(Sub(frm)
                                                  frm.btnAddAll.PerformClick()
                                                  frm.btnNext.PerformClick()
                                              End Sub)
            ' Choosing cash here makes the refund a cash refund, which shows up as type 0 in the
            ' detail row checked below.
            s.Answer(Of frmSelectPaymentTypeNew)(Sub(frm) frm.UcPaymentConsole1.btnCash.PerformClick())
            ' A code no user has is refused; the admin's ID password signs the refund.
            s.Answer(Of frmSelectUser)(Sub(frm)
                                           ' The code 999 matches no user, so the form stays open
                                           ' and shows its error title. The admin code typed next
                                           ' then signs the refund.
                                           TypeUserCode(frm, "999")
                                           Assert.Equal("Wrong Password, try again", frm.lblTitle.Text)
                                           TypeUserCode(frm, BrabeLioSession.s_sAdminCode)
                                       End Sub)
            ' BeginInvoke posts the clicks to the form's message queue, so they run after
            ' frmMoneyMove is shown and processing messages, not inside the Answer callback.
            s.Answer(Of frmMoneyMove)(Sub(frm) frm.BeginInvoke(New MethodInvoker(Sub()
                                          ' This click starts the refund flow that the
                                          ' select-order, select-detail, payment-type and user
                                          ' handlers above answer in turn, leaving one refund row.
                                          frm.btnAdd.PerformClick()
                                          Assert.Equal(1, frm.grdRefund.Rows.Count)
                                          ' The bill opened by Print is handled by this nested
                                          ' handler. Its kitchen ticket button is off for a
                                          ' refund, so only the receipt is printed.
                                          s.Answer(Of frmCalculation)(Sub(bill)
                                                                          Assert.False(bill.btnPrintOrder.Enabled)
                                                                          bill.btnPrintReceipt.PerformClick()
                                                                          bill.btnClose.PerformClick()
                                                                      End Sub)
                                          frm.grdRefund.Rows(0).Selected = True
                                          frm.btnPrint.PerformClick()
                                          frm.btnClose.PerformClick()
                                      End Sub)))
            s.Main.btnUtil.PerformClick()
            ' Opening Money Move from the util bar is what shows frmMoneyMove and sets the whole
            ' chain of handlers going.
            s.Main._UtilForm.btnMoneyMove.PerformClick()

            ' The refund is the paid order with iOrderMode 1 and user 1. The original order is
            ' filtered out because AddOrder never sets iOrderMode.
            Dim RefundID As Decimal = CDec(s.Scalar("SELECT ID FROM tOrder WHERE iOrderMode = 1 AND IsPaid = 1 AND UserID = 1"))
            ' The refund's money move points back to the refunded order through LinkOrderID.
            Assert.Equal(OrderID, CDec(s.Scalar("SELECT LinkOrderID FROM tMoneyMove WHERE OrderID = @p0", RefundID)))
            ' The refund pays out cash, so its factor is −1 and the amount is the full 9.50.
            Assert.Equal("0|9.50|0.00|-1", MoneyMoveDetails(s, RefundID))
            Assert.Equal(9.5D, CDec(s.Scalar("SELECT SUM(dTotal) FROM tOrderLine WHERE OrderID = @p0", RefundID)))
            Dim sReceipt As String = Printed(dtStart, "** REFUND **", 1).Single()
            Assert.Contains("Cheeseburger", sReceipt)
            ' The pattern allows any run of dot leaders between the label and the amount.
            Assert.Matches("REFUND TOTAL\.*9\.50", sReceipt)
        End Using
    End Sub

    <Fact>
    Public Sub Refund_TwoLinesOfThree_BothListsShowDescrAndTotalAfterEachMove()
        Using s As BrabeLioSession = StartShop()
            Dim OrderID As Decimal = AddPaidOrder(s, "Pepperoni", 9.5D)
            ' Cola and Salad are added as new foods on the same order, so the refund screen lists
            ' three lines.
            AddLine(s, OrderID, "Cola", 2D, 2)
            AddLine(s, OrderID, "Salad", 4D, 2)

            Dim lHidden As New List(Of String)
            Dim RefundID As Decimal = Refund(s, OrderID, Sub(frm)
                                                             ' After each move, this collects any Descr or Total
                                                             ' column left without room in either list.
                                                             Dim AssertShown = Sub() ListHidden(frm, lHidden)
                                                             ' Pick only makes a line current, and Add then moves
                                                             ' that current line across.
                                                             Pick(frm.grdOrderDetail, "Pepperoni")
                                                             frm.btnAdd.PerformClick()
                                                             AssertShown()
                                                             Pick(frm.grdOrderDetailSelected, "Pepperoni")
                                                             frm.btnRemove.PerformClick()
                                                             AssertShown()
                                                             frm.btnAddAll.PerformClick()
                                                             AssertShown()
                                                             frm.btnRemoveAll.PerformClick()
                                                             AssertShown()
                                                             ' The final selection is Pepperoni and Cola, which
                                                             ' the totals checked after the refund depend on.
                                                             For Each sFood As String In {"Pepperoni", "Cola"}
                                                                 Pick(frm.grdOrderDetail, sFood)
                                                                 frm.btnAdd.PerformClick()
                                                                 AssertShown()
                                                             Next
                                                         End Sub)

            ' An empty list means both columns stayed visible in both grids through every add and
            ' remove.
            Assert.Empty(lHidden)
            ' Pepperoni 9.50 and Cola 2.00 are the only two of the three lines that make 11.50.
            Assert.Equal(2, CInt(s.Scalar("SELECT COUNT(*) FROM tOrderLine WHERE OrderID = @p0", RefundID)))
            Assert.Equal(11.5D, CDec(s.Scalar("SELECT SUM(dTotal) FROM tOrderLine WHERE OrderID = @p0", RefundID)))
        End Using
    End Sub

    <Fact>
    Public Sub Refund_EditedLineAmount_BothListsKeepDescrAndTotalAndTheRefundHasIt()
        Using s As BrabeLioSession = StartShop()
            Dim OrderID As Decimal = AddPaidOrder(s, "Margherita", 8.5D)
            AddLine(s, OrderID, "Pepperoni", 10.25D, 2)
            AddLine(s, OrderID, "Cola", 2.4D, 2)

            Dim lHidden As New List(Of String)
            Dim RefundID As Decimal = Refund(s, OrderID, Sub(frm)
                                                             For Each sFood As String In {"Pepperoni", "Cola"}
                                                                 Pick(frm.grdOrderDetail, sFood)
                                                                 frm.btnAdd.PerformClick()
                                                             Next
                                                             ' Cola's amount is set to 2.00 and confirmed; Pepperoni's dialog is cancelled.
                                                             s.Answer(Of frmSelectPrice)(Sub(p)
                                                                                             p.txtdPrice.Value = 2D
                                                                                             p.btnReturnSelected.PerformClick()
                                                                                         End Sub)
                                                             ClickLine(frm.grdOrderDetailSelected, "Cola")
                                                             ListHidden(frm, lHidden)
                                                             ' The dialog for Pepperoni is cancelled, so
                                                             ' Pepperoni keeps its 10.25.
                                                             s.Answer(Of frmSelectPrice)(Sub(p) p.btnCancel.PerformClick())
                                                             ClickLine(frm.grdOrderDetailSelected, "Pepperoni")
                                                             ListHidden(frm, lHidden)
                                                             ' The total is 10.25 for Pepperoni plus the edited
                                                             ' 2.00 for Cola, which makes 12.25 (it would be
                                                             ' 12.65 with the original 2.40).
                                                             Assert.Equal(12.25D, frm.txtTotal.Value)
                                                         End Sub)

            Assert.Empty(lHidden)
            ' The refund's lines keep the edited amount and not the original 2.40.
            Assert.Equal(12.25D, CDec(s.Scalar("SELECT SUM(dTotal) FROM tOrderLine WHERE OrderID = @p0", RefundID)))
        End Using
    End Sub

    <Fact>
    Public Sub Adjustment_WithASupplier_IsListedWithItsMemoAndAmount()
        Using s As BrabeLioSession = StartShop()
            ' This supplier is the row the search window offers first.
            s.Execute("INSERT INTO tPersonSupplier (sName, IsDeleted) VALUES ('Fish Market', 0)")

            ' No adjustment without a memo; the supplier comes from the search window.
            s.Answer(Of frmMoneyMoveStandAlone)(Sub(frm)
                                                    frm.txtdAmount.Value = 42.5D
                                                    ' With no memo yet, the return is refused and raises
                                                    ' the message checked after the forms close.
                                                    frm.btnReturnSelected.PerformClick()
                                                    frm.txtsNote.Text = "Fish for the weekend"
                                                    ' Searching opens frmSelectPersonSupplier, which the
                                                    ' handler below answers by picking its first row.
                                                    ' The supplier's name then fills the text box.
                                                    frm.btnSearchSupplier.PerformClick()
                                                    Assert.Equal("Fish Market", frm.txtPersonSupplierID.Text)
                                                    frm.btnReturnSelected.PerformClick()
                                                End Sub)
            s.Answer(Of frmSelectPersonSupplier)(Sub(frm)
                                                     frm.grdPersonSupplier.Rows(0).Selected = True
                                                     frm.btnReturnSelected.PerformClick()
                                                 End Sub)
            ' An adjustment has to be signed by a user, and the admin's code does that.
            s.Answer(Of frmSelectUser)(Sub(frm) TypeUserCode(frm, BrabeLioSession.s_sAdminCode))
            Dim lListed As New List(Of String)
            s.Answer(Of frmMoneyMove)(Sub(frm)
                                          ' The adjustment button sits on the cash drawer
                                          ' adjustment tab, so that tab is selected before the
                                          ' button is clicked.
                                          frm.TabControl1.SelectedTab = frm.tpCashDrawerAdjustment
                                          frm.btnAddAdjustment.PerformClick()
                                          For Each row As DataGridViewRow In frm.grdMoneyMove.Rows
                                              ' Each listed adjustment is flattened to
                                              ' memo|amount|user so the whole grid can be compared
                                              ' in one assert.
                                              lListed.Add(row.Cells("sNote").Value & "|" & CDec(row.Cells("dAmount").Value).ToString("0.00") & "|" & row.Cells("UserName").Value)
                                          Next
                                          frm.btnClose.PerformClick()
                                      End Sub)
            s.Main.btnUtil.PerformClick()
            s.Main._UtilForm.btnMoneyMove.PerformClick()

            Assert.Contains("Please, enter a memo.", s.Messages)
            ' Exactly one adjustment is listed, with the memo, the amount and the admin user who
            ' signed it.
            Assert.Equal({"Fish for the weekend|42.50|" & s.Scalar("SELECT UserName FROM tUser WHERE ID = 1")}, lListed)
            ' The query builds the same iType|dAmount|dChange|dFactor text in SQL, reaching the
            ' detail row through the supplier's first adjustment. Its factor of −1 shows the money
            ' going out.
            Assert.Equal("0|42.50|0.00|-1", s.Scalar("SELECT CAST(d.iType AS VARCHAR(5)) + '|' + CAST(CAST(d.dAmount AS DECIMAL(10,2)) AS VARCHAR(20)) + '|' + CAST(CAST(d.dChange AS DECIMAL(10,2)) AS VARCHAR(20)) + '|' + CAST(CAST(d.dFactor AS INT) AS VARCHAR(5)) FROM tMoneyMoveDetail d JOIN tMoneyMoveStandAlone a ON a.MoneyMoveID = d.MoneyMoveID JOIN tPersonSupplier p ON p.ID = a.PersonSupplierID WHERE p.sName = 'Fish Market' AND a.iNumber = 1"))
        End Using
    End Sub

#Region " The shop "

    ''' <summary>
    ''' A session in POS mode with the given settings (name, value pairs) read at its start.
    ''' </summary>
    Friend Shared Function StartShop(ByVal ParamArray aSettings() As String) As BrabeLioSession
        ' The session is only set up at this point. Its settings and dialog answers must be in
        ' place before Start reads them.
        Dim s As New BrabeLioSession(False)
        ' If setting up or starting fails, the session is disposed and the error thrown again, so
        ' the caller never gets a half-started session.
        Try
            SetParam(s, "POSMode", "1")
            ' The arguments are read as name and value pairs. An odd count makes aSettings(i + 1)
            ' run past the end and throw, which disposes the session.
            For i As Integer = 0 To aSettings.Length - 1 Step 2
                SetParam(s, aSettings(i), aSettings(i + 1))
            Next
            ' Both answers are registered before Start because the key and login dialogs appear
            ' while the session starts.
            s.Answer(Of frmKeyGen)(Sub(frm) frm.btnLater.PerformClick())
            s.Answer(Of frmPasswordSelectUser)(Sub(frm) BrabeLioSession.TypeCode(frm, BrabeLioSession.s_sAdminCode))
            s.Start()
        Catch
            s.Dispose()
            Throw
        End Try
        Return s
    End Function

    Friend Shared Sub SetParam(ByVal s As BrabeLioSession, ByVal sName As String, ByVal sValue As String)
        ' Execute returns the number of rows changed, and 0 means the parameter doesn't exist yet,
        ' so it is inserted with ValueType 2.
        If s.Execute("UPDATE tParameter SET ParamValue = @p1 WHERE ParamName = @p0", sName, sValue) = 0 Then
            s.Execute("INSERT INTO tParameter (ParamName, ParamValue, ValueType) VALUES (@p0, @p1, 2)", sName, sValue)
        End If
    End Sub

    ''' <summary>
    ''' A new take-away order of today with one line of the food (its group and order type made on
    ''' first use), as the order screen leaves it; returns its ID.
    ''' </summary>
    Friend Shared Function AddOrder(ByVal s As BrabeLioSession, ByVal sFood As String, ByVal dTotal As Decimal, Optional ByVal iStatus As Integer = 0) As Decimal
        ' The date is packed as year·10000 + month·100 + day, so the 5th of March of any year
        ' gives a number ending in 0305.
        Dim dDateNo As Decimal = Now.Year * 10000 + Now.Month * 100 + Now.Day
        ' The parameter is set to the same date number that is given to the order's OrderDateNo
        ' below.
        SetParam(s, "OrderDateNumber", dDateNo.ToString("0"))
        ' Only the order type is checked, so the Grill group is created once together with it.
        If s.Scalar("SELECT COUNT(*) FROM tOrderType WHERE Descr = 'Take Away'") = 0 Then
            s.Execute("INSERT INTO tOrderType (Descr, iOrderDestination) VALUES ('Take Away', 1)")
            s.Execute("INSERT INTO tFoodGroup (Descr, bActive) VALUES ('Grill', 1)")
        End If
        ' The order number is the row count plus one, so a third order gets number 3.
        Dim dOrderNo As Decimal = CDec(s.Scalar("SELECT COUNT(*) FROM tOrder")) + 1
        ' INSERT…SELECT takes the Take Away type's ID from the WHERE clause, and all three totals
        ' get the same amount with no VAT.
        s.Execute("INSERT INTO tOrder (OrderDateNo, OrderNo, dtTime, UserID, iStatus, OrderTypeID, dTotalExVAT, dTotalIncVAT, dFinalTotal, sComments) " &
                  "SELECT @p0, @p1, @p2, 1, @p3, MAX(ID), @p4, @p4, @p4, '' FROM tOrderType WHERE Descr = 'Take Away'", dDateNo, dOrderNo, Now, iStatus, dTotal)
        ' MAX(ID) returns the order that was just inserted.
        Dim OrderID As Decimal = CDec(s.Scalar("SELECT MAX(ID) FROM tOrder"))
        AddLine(s, OrderID, sFood, dTotal, 1)
        Return OrderID
    End Function

    ''' <summary>
    ''' A new food of the newest group, and one piece of it at this place of the order.
    ''' </summary>
    Private Shared Sub AddLine(ByVal s As BrabeLioSession, ByVal OrderID As Decimal, ByVal sFood As String, ByVal dTotal As Decimal, ByVal iOrder As Integer)
        ' The food goes into the newest group and the newest tax table. If there is no tax table,
        ' the subquery gives NULL.
        s.Execute("INSERT INTO tFood (Descr, FoodGroupID, sNo, TaxTableID) SELECT @p0, MAX(ID), '', (SELECT MAX(ID) FROM tTaxTable) FROM tFoodGroup", sFood)
        ' The line is one piece at a price equal to its total and item price, with no VAT, placed
        ' at position iOrder.
        s.Execute("INSERT INTO tOrderLine (OrderID, FoodID, dPiece, dPrice, dVAT, dTotal, dItemPrice, iOrder, sNote) " &
                  "SELECT @p0, MAX(ID), 1, @p1, 0, @p1, @p1, @p2, '' FROM tFood", OrderID, dTotal, iOrder)
    End Sub

    ''' <summary>
    ''' Util bar > Money Move > Add New Refund of the order: PickLines moves its lines in Select Order
    ''' Detail, then Next, cash and the admin's code; returns the refund's order ID.
    ''' </summary>
    Private Shared Function Refund(ByVal s As BrabeLioSession, ByVal OrderID As Decimal, ByVal PickLines As Action(Of frmSelectOrderDetail)) As Decimal
        s.Answer(Of frmSelectOrder)(Sub(frm)
                                        frm.grdOrder.Rows(0).Selected = True
                                        frm.btnNext.PerformClick()
                                    End Sub)
        s.Answer(Of frmSelectOrderDetail)(Sub(frm)
                                              PickLines(frm)
                                              frm.btnNext.PerformClick()
                                          End Sub)
        s.Answer(Of frmSelectPaymentTypeNew)(Sub(frm) frm.UcPaymentConsole1.btnCash.PerformClick())
        s.Answer(Of frmSelectUser)(Sub(frm) TypeUserCode(frm, BrabeLioSession.s_sAdminCode))
        ' The clicks are posted with BeginInvoke so they run from the form's own message loop once
        ' it is showing.
        s.Answer(Of frmMoneyMove)(Sub(frm) frm.BeginInvoke(New MethodInvoker(Sub()
                                                                                 frm.btnAdd.PerformClick()
                                                                                 frm.btnClose.PerformClick()
                                                                             End Sub)))
        s.Main.btnUtil.PerformClick()
        s.Main._UtilForm.btnMoneyMove.PerformClick()
        ' The refund is found through its money move's link back to the original order.
        Return CDec(s.Scalar("SELECT OrderID FROM tMoneyMove WHERE LinkOrderID = @p0", OrderID))
    End Function

    ''' <summary>
    ''' Makes the line of this food the current one in a list of Select Order Detail.
    ''' </summary>
    Private Shared Sub Pick(ByVal grd As DataGridView, ByVal sFood As String)
        ' The food is matched on the end of the Descr text, so any text in front of the name is
        ' ignored. First throws if no line matches.
        grd.CurrentCell = grd.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("FoodDescr").Value).EndsWith(sFood)).Cells("FoodDescr")
    End Sub

    ''' <summary>
    ''' Clicks the line of this food in a list as the user does: pressed and let go on its Descr.
    ''' </summary>
    Private Shared Sub ClickLine(ByVal grd As DataGridView, ByVal sFood As String)
        ' The cell's on-screen rectangle is used to find the point to click. A cell that isn't
        ' displayed gives an empty rectangle.
        Dim r As Rectangle = grd.GetCellDisplayRectangle(grd.Columns("FoodDescr").Index, grd.Rows.Cast(Of DataGridViewRow).First(Function(row) CStr(row.Cells("FoodDescr").Value).EndsWith(sFood)).Index, False)
        ' The click lands in the middle of the cell. The halves use integer division, so a
        ' 75-pixel-wide cell is clicked at 37.
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, r.X + r.Width \ 2, r.Y + r.Height \ 2, 0)
        For Each sName As String In {"OnMouseDown", "OnMouseUp"}
            ' OnMouseDown and OnMouseUp are protected, so they are called through reflection in
            ' the same order a real click would raise them.
            GetType(DataGridView).GetMethod(sName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grd, {e})
        Next
    End Sub

    ''' <summary>
    ''' Adds to the list each Descr and Total column of Select Order Detail's two lists that the grid
    ''' gives no room on the screen.
    ''' </summary>
    Private Shared Sub ListHidden(ByVal frm As frmSelectOrderDetail, ByVal lHidden As List(Of String))
        For Each grd As DataGridView In {frm.grdOrderDetail, frm.grdOrderDetailSelected}
            For Each sColumn As String In {"FoodDescr", "dTotal"}
                ' A column counts as hidden when it is invisible or gets zero display width, for
                ' example when it is scrolled out or squeezed to nothing.
                If Not grd.Columns(sColumn).Visible OrElse grd.GetColumnDisplayRectangle(grd.Columns(sColumn).Index, False).Width = 0 Then lHidden.Add(grd.Name & " " & sColumn)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Clicks the order in the main screen's order list, which opens it on the current order tab.
    ''' </summary>
    Private Shared Sub OpenOrder(ByVal s As BrabeLioSession, ByVal OrderID As Decimal)
        ' The list is refreshed first so that it includes the order just inserted through SQL.
        s.Main.ucAllOrderListControl._OrderList._RefreshList(True)
        s.Main.ucAllOrderListControl._RaiseClickEvent(s.Main.ucAllOrderListControl._OrderList._GetItemByID(OrderID))
        ' DoEvents lets the messages posted by the click run before the caller goes on.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The order's tMoneyMoveDetail rows as "iType|dAmount|dChange|dFactor", one a line.
    ''' </summary>
    Private Shared Function MoneyMoveDetails(ByVal s As BrabeLioSession, ByVal OrderID As Decimal) As String
        Dim sb As New List(Of String)
        ' The helper opens its own connection to the session's database for a read-only query.
        Using conn As New SqlClient.SqlConnection(SmallDb.ConnectionString(s.DbName)),
              cmd As New SqlClient.SqlCommand("SELECT d.iType, d.dAmount, d.dChange, d.dFactor FROM tMoneyMoveDetail d JOIN tMoneyMove m ON m.ID = d.MoneyMoveID WHERE m.OrderID = @p0 ORDER BY d.ID", conn)
            cmd.Parameters.AddWithValue("@p0", OrderID)
            conn.Open()
            Using r As SqlClient.SqlDataReader = cmd.ExecuteReader()
                While r.Read()
                    ' Amounts are written with two decimals and the factor with none, so 20, 7.5
                    ' and 1 become "20.00|7.50|1".
                    sb.Add(r.GetInt32(0) & "|" & CDec(r(1)).ToString("0.00") & "|" & CDec(r(2)).ToString("0.00") & "|" & CDec(r(3)).ToString("0"))
                End While
            End Using
        End Using
        ' Rows are joined with LF in write order. An order without a money move gives an empty
        ' string.
        Return String.Join(vbLf, sb)
    End Function

    ''' <summary>
    ''' The texts (pdftotext) of the PDFs the CUPS PDF queue wrote since dtStart that hold sMarker,
    ''' once there are iCount of them (or after 60 s).
    ''' </summary>
    Friend Shared Function Printed(ByVal dtStart As Date, ByVal sMarker As String, ByVal iCount As Integer) As List(Of String)
        ' Both the user's PDF folder and the anonymous cups-pdf spool folder are searched, and any
        ' folder that doesn't exist is skipped.
        Dim aFolders() As String = {Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF"), "/var/spool/cups-pdf/ANONYMOUS"}
        Dim lTexts As New List(Of String)
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Do
            ' Each pass reads every file again, so the list is emptied first to avoid counting a
            ' PDF twice.
            lTexts.Clear()
            For Each sFolder As String In aFolders.Where(Function(f) Directory.Exists(f))
                ' Files written up to one second before dtStart are included as well.
                For Each sPdf As String In Directory.GetFiles(sFolder, "*.pdf").Where(Function(f) File.GetLastWriteTime(f) >= dtStart.AddSeconds(-1))
                    ' With -layout, pdftotext keeps the page layout, and the "-" argument sends
                    ' the text to standard output, which is redirected here.
                    Using p As Process = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & sPdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                        Dim sText As String = p.StandardOutput.ReadToEnd()
                        p.WaitForExit()
                        ' The marker is matched regardless of case.
                        If sText.IndexOf(sMarker, StringComparison.OrdinalIgnoreCase) >= 0 Then lTexts.Add(sText)
                    End Using
                Next
            Next
            ' The list is returned as soon as enough PDFs are found, or after 60 s with whatever
            ' was found, leaving it to the caller to check the count.
            If lTexts.Count >= iCount OrElse sw.Elapsed.TotalSeconds > 60 Then Return lTexts
            ' The folders are polled every half second until the count is reached or the time runs
            ' out.
            Threading.Thread.Sleep(500)
        Loop
    End Function

    ''' <summary>
    ''' Types an ID password on frmSelectUser's digit buttons.
    ''' </summary>
    Private Shared Sub TypeUserCode(ByVal frm As frmSelectUser, ByVal sCode As String)
        For Each c As Char In sCode
            ' Each character picks a button named "btn" plus that character, searched through all
            ' nested controls. A character with no such button makes the (0) index throw.
            CType(frm.Controls.Find("btn" & c, True)(0), Button).PerformClick()
        Next
    End Sub

    ''' <summary>
    ''' A delivered take-away order paid in cash, with its money move.
    ''' </summary>
    Friend Shared Function AddPaidOrder(ByVal s As BrabeLioSession, ByVal sFood As String, ByVal dTotal As Decimal) As Decimal
        ' The order is created with status 5, the status a cash payment leaves.
        Dim OrderID As Decimal = AddOrder(s, sFood, dTotal, 5)
        s.Execute("UPDATE tOrder SET IsPaid = 1 WHERE ID = @p0", OrderID)
        s.Execute("INSERT INTO tMoneyMove (OrderID) VALUES (@p0)", OrderID)
        ' The detail row joins to the money move just inserted through MAX(ID) and has the same
        ' shape a cash payment writes: type 0, the full amount, no change and factor 1.
        s.Execute("INSERT INTO tMoneyMoveDetail (MoneyMoveID, iType, dAmount, dChange, dFactor) SELECT MAX(ID), 0, @p0, 0, 1 FROM tMoneyMove", dTotal)
        Return OrderID
    End Function

#End Region

End Class
