Imports BrabeLio
Imports Xunit

''' <summary>
''' Taking and running orders on the main screen: new counter orders, the catalogue, the
''' order line editor, totals and discounts, the status flow with its kitchen ticket, the order list,
''' the kitchen queue, info and stock status, Exit.
''' </summary>
<Collection("Forms")>
Public Class OrderTests

    <Fact>
    Public Sub NewOrder_ChooseType_OpensTheOrderAndTogglesThePanels()
        Using s As BrabeLioSession = StartShop()
            NewOrder(s, "Take Away")

            Assert.Equal("", String.Join(";", s.Messages))
            Assert.Equal(1, CInt(s.Scalar("SELECT COUNT(*) FROM tOrder WHERE OrderTypeID = @p0", s.Scalar("SELECT ID FROM tOrderType WHERE Descr = 'Take Away'"))))
            Assert.Equal(1, s.Main.TabControl1.SelectedIndex)
            Assert.True(s.Main.ucCustomerOrderControl.Visible)
            s.Main.lblOneOrderLowerDescr_Click()
            Assert.True(s.Main.ucOneOrderControl.Visible)
            Assert.False(s.Main.ucCustomerOrderControl.Visible)
        End Using
    End Sub

    ''' <summary>
    ''' A second counter order cannot start while an order bound to no customer is open.
    ''' </summary>
    <Fact>
    Public Sub NewOrder_WhileAnUnboundOrderIsOpen_IsRefused()
        Using s As BrabeLioSession = StartShop()
            NewOrder(s, "Take Away")
            s.Main.btnNewOrder2.PerformClick()

            Assert.Equal("There is already an order that is not linked to a customer.", String.Join(";", s.Messages))
            Assert.Equal(1, CInt(s.Scalar("SELECT COUNT(*) FROM tOrder")))
        End Using
    End Sub

    ''' <summary>
    ''' A catalogue click asks the size, then the line editor opens, where a topping is added: the
    ''' line costs the large size plus the topping, its VAT backed out of the price.
    ''' </summary>
    <Fact>
    Public Sub AddFood_WithVariationAndTopping_WritesTheLine()
        Using s As BrabeLioSession = StartShop("OnAddingFood_DoNotEditItem", "0")
            AddOlives(s)
            NewOrder(s, "Take Away")

            s.Answer(Of frmSelectVariation)(Sub(frm) ClickText(frm, "Large (12.00)"))
            PickTopping(s)
            s.Answer(Of frmItemPurchased)(Sub(frm) Later(frm, Sub()
                                                                  frm.btnAddTopping.PerformClick()
                                                                  frm.btnClose.PerformClick()
                                                              End Sub))
            Food(s, "Napoli").PerformClick()

            Assert.Equal("", String.Join(";", s.Messages))
            Assert.Equal("13.50|2.25|Large|1", Lines(s))
            Assert.Equal(0, s.PendingAnswers)
            Assert.Equal("13.50", s.Main.ucOneOrderControl.lblTotal.Text)
        End Using
    End Sub

    ''' <summary>
    ''' With quantities restricted (the default), a food with no stock left is refused.
    ''' </summary>
    <Fact>
    Public Sub AddFood_NoStockLeft_IsRefused()
        Using s As BrabeLioSession = StartShop()
            s.Execute("UPDATE tFood SET hasQtyAvailability = 1, dAvailableQty = 0")
            s.Main._LoadTables()
            NewOrder(s, "Take Away")

            Food(s, "Napoli").PerformClick()

            Assert.Equal("There is no availability of that item.", String.Join(";", s.Messages))
            Assert.Equal(0, CInt(s.Scalar("SELECT COUNT(*) FROM tOrderLine")))
        End Using
    End Sub

    ''' <summary>
    ''' A bundle asks one food for each of its parts: the first line carries the bundle price and
    ''' its bundle row, the other costs nothing, both under one bundle number.
    ''' </summary>
    <Fact>
    Public Sub AddBundle_FillsItsSlots()
        Using s As BrabeLioSession = StartShop()
            NewOrder(s, "Take Away")
            s.Answer(Of frmSelectFood)(Sub(frm) PickFirstRow(frm))
            s.Answer(Of frmSelectFood)(Sub(frm) PickFirstRow(frm))
            Food(s, "Menu").PerformClick()

            Assert.Equal("", String.Join(";", s.Messages))
            Assert.Equal("13.00|2.17|Large|0" & vbLf & "0.00|0.00|Can|0", Lines(s))
            Assert.Equal(1, CInt(s.Scalar("SELECT COUNT(DISTINCT BundleNo) FROM tOrderLine WHERE BundleNo > 0 AND BundleID IS NOT NULL")))
            Assert.Equal(1, CInt(s.Scalar("SELECT COUNT(*) FROM tOLBundle")))
            Assert.Equal("13.00", s.Main.ucOneOrderControl.lblTotal.Text)
        End Using
    End Sub

    ''' <summary>
    ''' A variation taken out of a bundle part is not offered when that part's food is picked.
    ''' </summary>
    <Fact>
    Public Sub AddBundle_VariationTakenOutOfThePart_IsNotOffered()
        Using s As BrabeLioSession = StartShop()
            Dim dPart As Decimal = CDec(s.Scalar("SELECT d.FoodBundleID FROM tFoodBundleDetail d JOIN tFoodVariation v ON v.ID = d.FoodVariationID WHERE v.Descr = 'Large'"))
            Dim dMedium As Decimal = CDec(s.Scalar("INSERT INTO tVariation (Descr) VALUES ('Medium'); SELECT SCOPE_IDENTITY()"))
            s.Execute("INSERT INTO tFoodVariation (Descr, FoodID, VariationID, dPrice, iPiece) SELECT 'Medium', FoodID, @p0, 10, 1 FROM tFoodVariation WHERE Descr = 'Small'", dMedium)
            s.Execute("INSERT INTO tFoodBundleDetail (FoodBundleID, FoodVariationID, IsDeleted) SELECT @p0, ID, CASE WHEN Descr = 'Medium' THEN 1 ELSE 0 END FROM tFoodVariation WHERE Descr IN ('Small', 'Medium')", dPart)
            Dim bOffered As Boolean = True
            NewOrder(s, "Take Away")
            s.Answer(Of frmSelectFood)(Sub(frm) PickFirstRow(frm))
            s.Answer(Of frmSelectVariation)(Sub(frm)
                                                bOffered = FindText(frm, "Medium (10.00)") IsNot Nothing
                                                ClickText(frm, "Large (12.00)")
                                            End Sub)
            s.Answer(Of frmSelectFood)(Sub(frm) PickFirstRow(frm))
            Food(s, "Menu").PerformClick()

            Assert.False(bOffered)
            Assert.Equal("13.00|2.17|Large|0" & vbLf & "0.00|0.00|Can|0", Lines(s))
        End Using
    End Sub

    ''' <summary>
    ''' A pizza and a drink added one by one make up the menu: the bundle deal is found on adding
    ''' and the two lines cost the menu price.
    ''' </summary>
    <Fact>
    Public Sub AddFood_MakingUpABundle_FindsTheDeal()
        Using s As BrabeLioSession = StartShop()
            NewOrder(s, "Take Away")
            s.Answer(Of frmSelectVariation)(Sub(frm) ClickText(frm, "Large (12.00)"))
            Food(s, "Napoli").PerformClick()
            Food(s, "Cola").PerformClick()

            Assert.Equal("", String.Join(";", s.Messages))
            Assert.Equal("13.00|2.17|Large|0" & vbLf & "0.00|0.00|Can|0", Lines(s))
            Assert.Equal("13.00", s.Main.ucOneOrderControl.lblTotal.Text)
        End Using
    End Sub

    ''' <summary>
    ''' The number pad finds a food by its menu number and adds it.
    ''' </summary>
    <Fact>
    Public Sub AddFood_ByMenuNumber()
        Using s As BrabeLioSession = StartShop()
            NewOrder(s, "Take Away")
            s.Main.lblOneOrderLowerDescr_Click()
            s.Answer(Of frmSelectNumber)(Sub(frm)
                                             frm.btn7.PerformClick()
                                             frm.btnReturnSelected.PerformClick()
                                         End Sub)
            s.Main.ucOneOrderControl.btnSelectWithNumber.PerformClick()

            Assert.Equal("", String.Join(";", s.Messages))
            Assert.Equal("2.00|0.33|Can|0", Lines(s))
        End Using
    End Sub

    ''' <summary>
    ''' The line's price typed on the touch keypad fixes it.
    ''' </summary>
    <Fact>
    Public Sub EditLine_PriceTypedOnTheKeypad_FixesThePrice()
        Using s As BrabeLioSession = StartShop()
            NewOrder(s, "Take Away")
            Food(s, "Cola").PerformClick()
            TypeOnKeypad(s, "10")
            s.Answer(Of frmItemPurchased)(Sub(frm) Later(frm, Sub()
                                                                  frm.btnTotal.PerformClick()
                                                                  frm.btnClose.PerformClick()
                                                              End Sub))
            s.Main.ucOneOrderControl._ItemPurchasedList._Children(0).PerformClick()

            Assert.Equal("", String.Join(";", s.Messages))
            Assert.Equal("10.00|1.67|Can|0", Lines(s))
            Assert.True(CBool(s.Scalar("SELECT IsFixedPrice FROM tOrderLine")))
            Assert.Equal("10.00", s.Main.ucOneOrderControl.lblTotal.Text)
        End Using
    End Sub

    ''' <summary>
    ''' In the line editor: quantity 2 and a note, then the line is duplicated (both confirmed by
    ''' the message box's default, Yes); one of the two is then deleted.
    ''' </summary>
    <Fact>
    Public Sub EditLine_QuantityNoteDuplicateDelete()
        Using s As BrabeLioSession = StartShop()
            NewOrder(s, "Take Away")
            Food(s, "Cola").PerformClick()
            TypeOnKeypad(s, "2")
            s.Answer(Of frmItemPurchased)(Sub(frm) Later(frm, Sub()
                                                                  frm.btnChangeQty.PerformClick()
                                                                  frm.txtNote.Text = "no ice"
                                                                  frm.btnDuplicate.PerformClick()
                                                              End Sub))
            s.Main.ucOneOrderControl._ItemPurchasedList._Children(0).PerformClick()

            Assert.Equal("4.00|0.67|Can|0" & vbLf & "4.00|0.67|Can|0", Lines(s))
            Assert.Equal(2, CInt(s.Scalar("SELECT COUNT(*) FROM tOrderLine WHERE sNote = 'no ice' AND dPiece = 2")))

            s.Answer(Of frmItemPurchased)(Sub(frm) Later(frm, Sub() frm.btnRemoveFromOrder.PerformClick()))
            ' The two equal lines show as one grouped button.
            s.Main.ucOneOrderControl._ItemPurchasedList._Children(0).PerformClick()

            Assert.Equal("4.00|0.67|Can|0", Lines(s))
            Assert.Equal("4.00", s.Main.ucOneOrderControl.lblTotal.Text)
            Assert.Equal("Are you sure you want to duplicate this food?;Are you sure you want to remove this food?", String.Join(";", s.Messages))
        End Using
    End Sub

    ''' <summary>
    ''' A note typed in the line editor stays when the quantity is changed before it closes.
    ''' </summary>
    <Fact>
    Public Sub EditLine_NoteTypedThenQuantity_KeepsTheNote()
        Using s As BrabeLioSession = StartShop()
            NewOrder(s, "Take Away")
            Food(s, "Cola").PerformClick()
            TypeOnKeypad(s, "2")
            s.Answer(Of frmItemPurchased)(Sub(frm) Later(frm, Sub()
                                                                  frm.txtNote.Text = "no ice"
                                                                  frm.btnChangeQty.PerformClick()
                                                                  frm.btnClose.PerformClick()
                                                              End Sub))
            s.Main.ucOneOrderControl._ItemPurchasedList._Children(0).PerformClick()

            Assert.Equal(0, s.PendingAnswers)
            Assert.Equal("no ice|2", s.Scalar("SELECT sNote + '|' + CAST(CAST(dPiece AS INT) AS VARCHAR(5)) FROM tOrderLine"))
        End Using
    End Sub

    ''' <summary>
    ''' In the line editor an ingredient of the pizza is swapped for another material.
    ''' </summary>
    <Fact>
    Public Sub EditLine_SwapAnIngredient()
        Using s As BrabeLioSession = StartShop()
            Dim dTomato As Decimal = CDec(s.Scalar("INSERT INTO tMaterial (Descr) VALUES ('Tomato'); SELECT SCOPE_IDENTITY()"))
            Dim dPesto As Decimal = CDec(s.Scalar("INSERT INTO tMaterial (Descr) VALUES ('Pesto'); SELECT SCOPE_IDENTITY()"))
            s.Execute("INSERT INTO tFoodLine (FoodID, MaterialID, dQty) SELECT ID, @p0, 1 FROM tFood WHERE Descr = 'Napoli'", dTomato)
            NewOrder(s, "Take Away")
            s.Answer(Of frmSelectVariation)(Sub(frm) ClickText(frm, "Small (8.00)"))
            Food(s, "Napoli").PerformClick()

            s.Answer(Of frmSelectMaterialMultiColumn)(Sub(frm) frm.UcMaterialList1._Children.First(Function(c) c._Descr.StartsWith("Pesto")).PerformClick())
            s.Answer(Of frmItemPurchased)(Sub(frm) Later(frm, Sub()
                                                                  frm.ucMaterials._Children(0)._SwapButton.PerformClick()
                                                                  frm.btnClose.PerformClick()
                                                              End Sub))
            s.Main.ucOneOrderControl._ItemPurchasedList._Children(0).PerformClick()

            Assert.Equal("", String.Join(";", s.Messages))
            Assert.Equal(0, s.PendingAnswers)
            Assert.Equal(dPesto.ToString("0") & "|" & dTomato.ToString("0"), s.Scalar("SELECT CAST(CAST(MaterialID AS INT) AS VARCHAR(10)) + '|' + CAST(CAST(OriginalMaterialID AS INT) AS VARCHAR(10)) FROM tOLFoodLine"))
        End Using
    End Sub

    ''' <summary>
    ''' A second swap is charged against the line's original material: Tomato (1.00) to Pesto
    ''' (2.00), then to Cheese (3.00), costs 2.00.
    ''' </summary>
    <Fact>
    Public Sub EditLine_SwapTwice_ChargesFromTheOriginal()
        Using s As BrabeLioSession = StartShop()
            Dim dTomato As Decimal = CDec(s.Scalar("INSERT INTO tMaterial (Descr) VALUES ('Tomato'); SELECT SCOPE_IDENTITY()"))
            s.Execute("INSERT INTO tMaterial (Descr) VALUES ('Pesto'); INSERT INTO tMaterial (Descr) VALUES ('Cheese')")
            s.Execute("INSERT INTO tFoodLine (FoodID, MaterialID, dQty) SELECT ID, @p0, 1 FROM tFood WHERE Descr = 'Napoli'", dTomato)
            s.Execute("INSERT INTO tTopping (FoodID, MaterialID, dPrice) SELECT f.ID, m.ID, CASE m.Descr WHEN 'Tomato' THEN 1 WHEN 'Pesto' THEN 2 ELSE 3 END FROM tFood f CROSS JOIN tMaterial m WHERE f.Descr = 'Napoli'")
            NewOrder(s, "Take Away")
            s.Answer(Of frmSelectVariation)(Sub(frm) ClickText(frm, "Small (8.00)"))
            Food(s, "Napoli").PerformClick()

            For Each sMaterial As String In {"Pesto", "Cheese"}
                s.Answer(Of frmSelectMaterialMultiColumn)(Sub(frm) frm.UcMaterialList1._Children.First(Function(c) c._Descr.StartsWith(sMaterial)).PerformClick())
            Next
            s.Answer(Of frmItemPurchased)(Sub(frm) Later(frm, Sub()
                                                                  frm.ucMaterials._Children(0)._SwapButton.PerformClick()
                                                                  frm.ucMaterials._Children(0)._SwapButton.PerformClick()
                                                                  frm.btnClose.PerformClick()
                                                              End Sub))
            s.Main.ucOneOrderControl._ItemPurchasedList._Children(0).PerformClick()

            Assert.Equal("", String.Join(";", s.Messages))
            Assert.Equal(2D, CDec(s.Scalar("SELECT dPrice FROM tOLFoodLine")))
        End Using
    End Sub

    ''' <summary>
    ''' A food sold by quantity, 3 of the Water at 2.00: the line's VAT is that of all three.
    ''' </summary>
    <Fact>
    Public Sub AddFood_ByQuantity_VATCoversEveryUnit()
        Using s As BrabeLioSession = StartShop()
            s.Execute("UPDATE tFood SET iType = 2, dQuantity = 1, Descr = 'Water' WHERE Descr = 'Cola'")
            s.Main._LoadTables()
            NewOrder(s, "Take Away")
            s.Answer(Of frmSelectPriceExtra)(Sub(frm)
                                                 frm.txtdPrice.Value = 3
                                                 frm.btnReturnSelected.PerformClick()
                                             End Sub)
            Food(s, "Water").PerformClick()

            Assert.Equal("", String.Join(";", s.Messages))
            Assert.Equal("6.00|0.99|Can|0", Lines(s))
            Assert.Equal(0.99D, CDec(s.Scalar("SELECT dVAT FROM tOrder")))
        End Using
    End Sub

    ''' <summary>
    ''' A topping added in the line editor is deleted there again: the line costs the pizza alone,
    ''' and the editor opens again on the rebuilt line.
    ''' </summary>
    <Fact>
    Public Sub EditLine_DeleteATopping()
        Using s As BrabeLioSession = StartShop("OnAddingFood_DoNotEditItem", "0")
            AddOlives(s)
            NewOrder(s, "Take Away")
            s.Answer(Of frmSelectVariation)(Sub(frm) ClickText(frm, "Large (12.00)"))
            PickTopping(s)
            s.Answer(Of frmItemPurchased)(Sub(frm) Later(frm, Sub()
                                                                  frm.btnAddTopping.PerformClick()
                                                                  frm.ucToppings._Children(0)._DeleteButton.PerformClick()
                                                              End Sub))
            Food(s, "Napoli").PerformClick()

            Application.OpenForms.OfType(Of frmItemPurchased)().Single().Close()
            Assert.Equal("", String.Join(";", s.Messages))
            Assert.Equal("12.00|2.00|Large|0", Lines(s))
            Assert.Equal("12.00", s.Main.ucOneOrderControl.lblTotal.Text)
        End Using
    End Sub

    ''' <summary>
    ''' The pizza is cut in half and a topping goes on the other half only.
    ''' </summary>
    <Fact>
    Public Sub EditLine_CutInHalf_ToppingOnTheOtherHalf()
        Using s As BrabeLioSession = StartShop("OnAddingFood_DoNotEditItem", "0")
            AddOlives(s)
            NewOrder(s, "Take Away")
            s.Answer(Of frmSelectVariation)(Sub(frm) ClickText(frm, "Large (12.00)"))
            PickTopping(s)
            s.Answer(Of frmItemPurchased)(Sub(frm) Later(frm, Sub()
                                                                  frm.btnCutInHalf.PerformClick()
                                                                  frm.btnAddToppingOtherHalf.PerformClick()
                                                                  frm.btnClose.PerformClick()
                                                              End Sub))
            Food(s, "Napoli").PerformClick()

            Assert.Equal("", String.Join(";", s.Messages))
            Assert.Equal("13.50|2.25|Large|1", Lines(s))
            Assert.Equal("2|2", s.Scalar("SELECT CAST(l.iPartNo AS VARCHAR(5)) + '|' + CAST(t.iPart AS VARCHAR(5)) FROM tOrderLine l JOIN tOLTopping t ON t.OrderLineID = l.ID"))
        End Using
    End Sub

    ''' <summary>
    ''' A quantity of zero is refused.
    ''' </summary>
    <Fact>
    Public Sub EditLine_ZeroQuantity_IsRefused()
        Using s As BrabeLioSession = StartShop()
            NewOrder(s, "Take Away")
            Food(s, "Cola").PerformClick()
            TypeOnKeypad(s, "0")
            s.Answer(Of frmItemPurchased)(Sub(frm) Later(frm, Sub()
                                                                  frm.btnChangeQty.PerformClick()
                                                                  frm.btnClose.PerformClick()
                                                              End Sub))
            s.Main.ucOneOrderControl._ItemPurchasedList._Children(0).PerformClick()

            Assert.Equal("Quantity cannot be zero.", String.Join(";", s.Messages))
            Assert.Equal(1D, CDec(s.Scalar("SELECT dPiece FROM tOrderLine")))
        End Using
    End Sub

    ''' <summary>
    ''' A 50% discount on the order total scales every line and is kept on the order.
    ''' </summary>
    <Fact>
    Public Sub ChangeTotal_PercentDiscount()
        Using s As BrabeLioSession = StartShop()
            NewOrder(s, "Take Away")
            Food(s, "Cola").PerformClick()
            s.Answer(Of frmChangeOrderPrice)(Sub(frm)
                                                 frm.txtDiscount.Value = 50
                                                 Raise(frm.txtDiscount, "OnValidated", EventArgs.Empty)
                                                 frm.btnChangePrice.PerformClick()
                                             End Sub)
            Raise(s.Main.ucOneOrderControl.lblTotal, "OnClick", EventArgs.Empty)

            Assert.Equal("", String.Join(";", s.Messages))
            Assert.Equal("1.00|0.17|Can|0", Lines(s))
            Assert.Equal("50|1.00", CDec(s.Scalar("SELECT dDiscount FROM tOrder")).ToString("0") & "|" & CDec(s.Scalar("SELECT dFinalTotal FROM tOrder")).ToString("0.00"))
        End Using
    End Sub

    ''' <summary>
    ''' The standing discount of the customer picked takes its percent off the line price (VAT
    ''' included): 10% off the Small Napoli at 8.00 is 7.20.
    ''' </summary>
    <Fact>
    Public Sub StandingDiscount_TakesItsPercentOffTheLinePrice()
        Using s As BrabeLioSession = StartShop()
            NewOrder(s, "Take Away")
            s.Answer(Of frmSelectVariation)(Sub(frm) ClickText(frm, "Small (8.00)"))
            Food(s, "Napoli").PerformClick()
            PickDiscountCustomer(s)

            Assert.Equal("", String.Join(";", s.Messages))
            Assert.Equal("7.20|1.20|Small|0", Lines(s))
        End Using
    End Sub

    ''' <summary>
    ''' A food added from the catalogue after the standing discount is applied gets it too: 10%
    ''' off the Cola at 2.00 is 1.80.
    ''' </summary>
    <Fact>
    Public Sub StandingDiscount_FoodAddedAfterwards_GetsIt()
        Using s As BrabeLioSession = StartShop()
            NewOrder(s, "Take Away")
            PickDiscountCustomer(s)
            Food(s, "Cola").PerformClick()

            Assert.Equal("", String.Join(";", s.Messages))
            Assert.Equal("1.80|0.30|Can|0", Lines(s))
            Assert.Equal("1.80 -10%", s.Main.ucOneOrderControl.lblTotal.Text)
        End Using
    End Sub

    ''' <summary>
    ''' Outside POS mode the order is marked paid by card with the card fee, which becomes a line.
    ''' </summary>
    <Fact>
    Public Sub MarkPaid_WithCardFee()
        Using s As BrabeLioSession = StartShop("CreditCardFee", "0.5")
            NewOrder(s, "Take Away")
            Food(s, "Cola").PerformClick()
            s.Answer(Of frmSelectPaymentType)(Sub(frm) ClickText(frm, "Credit Card (0.50)"))
            s.Main.ucOneOrderControl.chkPaid.Checked = True

            Assert.Equal("", String.Join(";", s.Messages))
            Assert.True(CBool(s.Scalar("SELECT IsPaid FROM tOrder")))
            Assert.Equal("2.50|0.50", CDec(s.Scalar("SELECT dFinalTotal FROM tOrder")).ToString("0.00") & "|" & CDec(s.Scalar("SELECT dTotal FROM tOrderLine WHERE iType = 2")).ToString("0.00"))
            Assert.Equal("PAID", s.Main.ucOneOrderControl.chkPaid.Text)
        End Using
    End Sub

    ''' <summary>
    ''' Equal lines show as one button of the strip until the group button (U) ungroups them; a
    ''' strip longer than the panel scrolls by half a button.
    ''' </summary>
    <Fact>
    Public Sub OrderStrip_GroupAndScroll()
        Using s As BrabeLioSession = StartShop()
            NewOrder(s, "Take Away")
            For i As Integer = 1 To 3
                Food(s, "Cola").PerformClick()
            Next
            Dim uc As ucOneOrder = s.Main.ucOneOrderControl
            Dim strip As clsItemPurchasedList = uc._ItemPurchasedList
            Assert.Equal("1 U", strip._Children.Where(Function(c) c.Visible).Count() & " " & uc.chkGroupMode.Text)
            uc.chkGroupMode.Checked = False
            Assert.Equal("3 G", strip._Children.Where(Function(c) c.Visible).Count() & " " & uc.chkGroupMode.Text)

            Assert.False(uc.btnRight.Enabled)
            While Not uc.btnRight.Enabled
                Food(s, "Cola").PerformClick()
            End While
            Dim x As Integer = strip._StartingPositionChildren.X
            uc.btnRight.PerformClick()
            Assert.Equal(x - strip._StartingSizeCildren.Width \ 2, strip._StartingPositionChildren.X)
            Assert.True(uc.btnLeft.Enabled)
            uc.btnLeft.PerformClick()
            Assert.Equal(x, strip._StartingPositionChildren.X)
            Assert.Equal("", String.Join(";", s.Messages))
        End Using
    End Sub

    ''' <summary>
    ''' A delivery order (of the general customer) goes to the kitchen (its kitchen ticket prints and its dish joins the
    ''' kitchen queue), is held and resumed, goes out for delivery (its receipt prints) and is
    ''' delivered; the status buttons name each next step.
    ''' </summary>
    <Fact>
    Public Sub StatusFlow_Delivery_KitchenTicketHoldOutDelivered()
        Using s As BrabeLioSession = StartShop()
            Dim OrderID As Decimal = AddOrder(s, "Delivery")
            s.Main.ucAllOrderListControl._OrderList._RefreshList(True)
            s.Main.ucAllOrderListControl._OrderList._GetItemByID(OrderID).PerformClick()
            Dim dtStart As Date = Now
            Dim sSteps As New List(Of String)
            For Each btn As Button In {s.Main.btnComplete, s.Main.btnComplete2, s.Main.btnComplete, s.Main.btnComplete, s.Main.btnComplete}
                Dim sText As String = btn.Text
                btn.PerformClick()
                sSteps.Add(sText & "=" & CInt(s.Scalar("SELECT iStatus FROM tOrder WHERE ID = @p0", OrderID)))
                ' Starting to prepare may jump to the order list; the order's tab is opened again.
                s.Main.TabControl1.SelectedIndex = 1
            Next

            Assert.Equal("", String.Join(";", s.Messages))
            Assert.Equal("Start Preparing=1;Put On Hold=2;Start Preparing=1;Out For Delivery=4;Delivered=5", String.Join(";", sSteps))
            Assert.Equal("1|2", s.Scalar("SELECT CAST(COUNT(*) AS VARCHAR(5)) + '|' + CAST(MIN(iStatus) AS VARCHAR(5)) FROM tKitchenQueue"))
            ' The kitchen ticket (start of preparing) and the receipt (out for delivery).
            Dim lPrints As List(Of String) = Printed(dtStart, "Cola", 2)
            Assert.Single(lPrints, Function(t) t.Contains("ORDER") AndAlso t.Contains("+Cola") AndAlso t.Contains("Pizzas [ x1 ]"))
            Assert.Single(lPrints, Function(t) t.Contains("Cola......................2.00") AndAlso t.Contains("NOT PAID"))
        End Using
    End Sub

    ''' <summary>
    ''' The status buttons keep the places the current order's tab gives them beside the description,
    ''' however many orders are made and however often the order list and the current order are shown
    ''' in turn.
    ''' </summary>
    <Fact>
    Public Sub StatusButtons_KeepTheirPlacesBesideTheDescription()
        Using s As BrabeLioSession = StartShop()
            For i As Integer = 1 To 4
                NewOrder(s, "Delivery")
                Food(s, "Cola").PerformClick()
                s.Main.TabControl1.SelectedIndex = 0
                Application.DoEvents()
                s.Main.TabControl1.SelectedIndex = 1
                Application.DoEvents()
            Next

            Dim lbl As TextBox = s.Main.lblOneOrderLowerDescr
            Dim x As Integer = lbl.Right + 2
            Dim h As Integer = s.Main.btnComplete.Height
            Assert.Equal("", String.Join(";", s.Messages))
            Assert.Equal(x & "," & lbl.Top & "|" & x & "," & (lbl.Bottom - (h + 2) * 2) & "|" & x & "," & (lbl.Bottom - h),
                         String.Join("|", {s.Main.btnComplete, s.Main.btnComplete2, s.Main.btnComplete3}.Select(Function(b) b.Left & "," & b.Top)))
        End Using
    End Sub

    ''' <summary>
    ''' A delivery order whose customer has no phone does not go to the kitchen.
    ''' </summary>
    <Fact>
    Public Sub StatusFlow_SendToKitchenWithoutPhone_IsRefused()
        Using s As BrabeLioSession = StartShop()
            Dim OrderID As Decimal = AddOrder(s, "Delivery")
            s.Execute("UPDATE tOrder SET CustomerContactID = NULL WHERE ID = @p0", OrderID)
            s.Main.ucAllOrderListControl._OrderList._RefreshList(True)
            s.Main.ucAllOrderListControl._OrderList._GetItemByID(OrderID).PerformClick()
            s.Main.btnComplete.PerformClick()

            Assert.Equal("Please, enter a phone number.", String.Join(";", s.Messages))
            Assert.Equal("0|0", s.Scalar("SELECT CAST(iStatus AS VARCHAR(5)) + '|' + CAST((SELECT COUNT(*) FROM tKitchenQueue) AS VARCHAR(5)) FROM tOrder"))
        End Using
    End Sub

    ''' <summary>
    ''' Voiding a counter order that has no customer deletes it and gives its number back.
    ''' </summary>
    <Fact>
    Public Sub StatusFlow_VoidWithoutCustomer_DeletesTheOrder()
        Using s As BrabeLioSession = StartShop()
            NewOrder(s, "Take Away")
            Food(s, "Cola").PerformClick()
            Assert.Equal("Void", s.Main.btnComplete3.Text)
            s.Main.btnComplete3.PerformClick()

            Assert.Equal("", String.Join(";", s.Messages))
            Assert.Equal("0|0|0", s.Scalar("SELECT CAST((SELECT COUNT(*) FROM tOrder) AS VARCHAR(5)) + '|' + CAST((SELECT COUNT(*) FROM tOrderLine) AS VARCHAR(5)) + '|' + (SELECT ParamValue FROM tParameter WHERE ParamName = 'OrderDayCurrentNo')"))
            Assert.False(s.Main.ucOneOrderControl.Enabled)
        End Using
    End Sub

    ''' <summary>
    ''' The order list shows today's orders, narrows them to one order type and opens the one
    ''' clicked; its status button sets a take-away order completed, which leaves the active list.
    ''' </summary>
    <Fact>
    Public Sub OrderList_FilterOpenAndChangeStatus()
        Using s As BrabeLioSession = StartShop()
            Dim TakeAwayID As Decimal = AddOrder(s, "Take Away")
            Dim DeliveryID As Decimal = AddOrder(s, "Delivery")
            Dim list As ucOrderList = s.Main.ucAllOrderListControl
            list._OrderList._RefreshList(True)
            Assert.Equal(2, list._OrderList._Count)

            s.Answer(Of frmSelectOrderType)(Sub(frm) ClickText(frm, "Delivery"))
            s.Main.btnOrderTypeFilter.PerformClick()
            Assert.Equal("Delivery|" & DeliveryID.ToString("0"), s.Main.btnOrderTypeFilter.Text & "|" & String.Join(",", list._OrderList._Children.Select(Function(o) o._ID.ToString("0"))))
            s.Answer(Of frmSelectOrderType)(Sub(frm) ClickText(frm, "All Order Types"))
            s.Main.btnOrderTypeFilter.PerformClick()
            Assert.Equal(2, list._OrderList._Count)

            list._OrderList._GetItemByID(TakeAwayID).PerformClick()
            Assert.Equal(1, s.Main.TabControl1.SelectedIndex)
            Assert.Equal(TakeAwayID, s.Main.ucOneOrderControl._OrderID)
            Assert.Equal("Update Kitchen|Completed|Void", s.Main.btnComplete.Text & "|" & s.Main.btnComplete2.Text & "|" & s.Main.btnComplete3.Text)

            s.Main.TabControl1.SelectedIndex = 0
            s.Answer(Of frmSelectOrderStatus)(Sub(frm) ClickText(frm, "Completed"))
            list._OrderList._GetItemByID(TakeAwayID)._StatusButton.PerformClick()
            Application.DoEvents()

            Assert.Equal("", String.Join(";", s.Messages))
            Assert.Equal(5, CInt(s.Scalar("SELECT iStatus FROM tOrder WHERE ID = @p0", TakeAwayID)))
            Assert.Equal(DeliveryID.ToString("0"), String.Join(",", list._OrderList._Children.Select(Function(o) o._ID.ToString("0"))))
        End Using
    End Sub

    ''' <summary>
    ''' A take-away order sent to the kitchen and set completed from the order list is completed
    ''' as its own Completed button does it: its kitchen queue rows are finished.
    ''' </summary>
    <Fact>
    Public Sub OrderList_CompletedFromTheList_FinishesTheKitchenQueue()
        Using s As BrabeLioSession = StartShop("PrintAfterStartPreparing", "0")
            Assert.Equal("5|2", SentToTheKitchenThenSetFromTheList(s, "Take Away", "Completed"))
        End Using
    End Sub

    ''' <summary>
    ''' A delivery order in Preparing set delivered from the order list takes the buttons' two
    ''' steps (out for delivery, delivered): its kitchen queue rows are finished.
    ''' </summary>
    <Fact>
    Public Sub OrderList_DeliveredFromPreparing_TakesTheButtonsSteps()
        Using s As BrabeLioSession = StartShop("PrintAfterStartPreparing", "0", "PrintAfterOutForDelivery", "0")
            Assert.Equal("5|2", SentToTheKitchenThenSetFromTheList(s, "Delivery", "Delivered"))
        End Using
    End Sub

    ''' <summary>
    ''' A delivery order's status picker lists the delivery statuses in their order, and its third,
    ''' On Hold, picked there is made by the order's On Hold button: status 2.
    ''' </summary>
    <Fact>
    Public Sub OrderList_DeliveryPicker_ListsTheStatusesAndSetsOnHold()
        Using s As BrabeLioSession = StartShop()
            Dim OrderID As Decimal = AddOrder(s, "Delivery")
            Dim list As clsOrderList = s.Main.ucAllOrderListControl._OrderList
            list._RefreshList(True)
            Dim sNames As String = ""
            s.Answer(Of frmSelectOrderStatus)(Sub(frm)
                                                  sNames = String.Join(",", frm._Children.Select(Function(c) c._Descr))
                                                  frm._Children(2).PerformClick()
                                              End Sub)
            list._GetItemByID(OrderID)._StatusButton.PerformClick()
            Application.DoEvents()

            Assert.Equal("New Order,Preparing,On Hold,Processed,Out For Delivery,Delivered,Voided", sNames)
            Assert.Equal("", String.Join(";", s.Messages))
            Assert.Equal(2, CInt(s.Scalar("SELECT iStatus FROM tOrder WHERE ID = @p0", OrderID)))
        End Using
    End Sub

    ''' <summary>
    ''' An order of this type sent to the kitchen (Start Preparing), then given this status from
    ''' the order list's status button; no message shown. Returns the order's status and its
    ''' kitchen queue rows' lowest status ("5|2").
    ''' </summary>
    Private Shared Function SentToTheKitchenThenSetFromTheList(ByVal s As BrabeLioSession, ByVal sOrderType As String, ByVal sStatus As String) As String
        Dim OrderID As Decimal = AddOrder(s, sOrderType)
        Dim list As clsOrderList = s.Main.ucAllOrderListControl._OrderList
        list._RefreshList(True)
        list._GetItemByID(OrderID).PerformClick()
        s.Main.btnComplete.PerformClick()
        s.Main.TabControl1.SelectedIndex = 0
        s.Answer(Of frmSelectOrderStatus)(Sub(frm) ClickText(frm, sStatus))
        list._GetItemByID(OrderID)._StatusButton.PerformClick()
        Application.DoEvents()
        Assert.Equal("", String.Join(";", s.Messages))
        Return s.Scalar("SELECT CAST(iStatus AS VARCHAR(5)) + '|' + CAST((SELECT MIN(iStatus) FROM tKitchenQueue) AS VARCHAR(5)) FROM tOrder")
    End Function

    ''' <summary>
    ''' The order list's font, size and bold chosen in Setup (Size Settings, All Order Font) are
    ''' the order buttons' after Apply.
    ''' </summary>
    <Fact>
    Public Sub OrderList_TakesTheOrderFontOfSetup()
        Using s As BrabeLioSession = StartShop()
            Dim OrderID As Decimal = AddOrder(s, "Take Away")
            s.Main.ucAllOrderListControl._OrderList._RefreshList(True)
            Using frm As New frmSetup(s.Main)
                frm.Show()
                frm.TabControl1.SelectedTab = frm.TabPage3
                Application.DoEvents()
                frm.cmbAllOrderFont.SelectedItem = "Courier New"
                frm.cmbAllOrderFontSize.SelectedItem = "14"
                frm.chkAllOrderFontBold.Checked = False
                frm.btnApplyOrderFont.PerformClick()
            End Using

            Dim f As Font = s.Main.ucAllOrderListControl._OrderList._GetItemByID(OrderID).Font
            Assert.Equal("Courier New|14|False", f.OriginalFontName & "|" & f.Size & "|" & f.Bold)
        End Using
    End Sub

    ''' <summary>
    ''' A counter order (of the general customer) sent to the kitchen shows in the kitchen queue tab, which its timer fills;
    ''' the cook starts and completes the dish in frmKitchenQueue (Stop and Complete wait for the
    ''' start), and the finished dish then shows only with the inactive ones.
    ''' </summary>
    <Fact>
    Public Sub KitchenQueue_StartAndCompleteADish()
        Using s As BrabeLioSession = StartShop("PrintAfterStartPreparing", "0")
            Dim OrderID As Decimal = AddOrder(s, "Take Away")
            s.Main.ucAllOrderListControl._OrderList._RefreshList(True)
            s.Main.ucAllOrderListControl._OrderList._GetItemByID(OrderID).PerformClick()
            s.Main.btnComplete.PerformClick()
            s.Main.TabControl1.SelectedIndex = 2
            Dim grid As DataGridView = s.Main.grdKitchenQueue
            WaitFor(Function() grid.Rows.Count = 1)
            Assert.Equal("Cola|New", grid.Rows(0).Cells("FoodDescr").Value.ToString() & "|" & grid.Rows(0).Cells("StatusDescr").Value.ToString())

            Dim sButtons As String = ""
            s.Answer(Of frmKitchenQueue)(Sub(frm)
                                             sButtons = frm.btnStart.Enabled & "," & frm.btnStop.Enabled & "," & frm.btnComplete.Enabled
                                             frm.btnStart.PerformClick()
                                             sButtons &= "|" & frm.btnStart.Enabled & "," & frm.btnStop.Enabled & "," & frm.btnComplete.Enabled
                                             frm.btnComplete.PerformClick()
                                             frm.btnClose.PerformClick()
                                         End Sub)
            Raise(grid, "OnCellClick", New DataGridViewCellEventArgs(1, 0))

            Assert.Equal("True,False,False|False,True,True", sButtons)
            Assert.Equal("2|1", s.Scalar("SELECT CAST(iStatus AS VARCHAR(5)) + '|' + CASE WHEN dtStart IS NOT NULL AND dtPrepared IS NOT NULL THEN '1' ELSE '0' END FROM tKitchenQueue"))
            Assert.Equal(0, grid.Rows.Count)
            s.Main.chkShowAllKitchenQueue.Checked = True
            Assert.Equal("Finished", grid.Rows(0).Cells("StatusDescr").Value.ToString())
            Assert.Equal("", String.Join(";", s.Messages))
        End Using
    End Sub

    ''' <summary>
    ''' In question mode (Util, "?") a click on a food shows its price range; a long press shows its
    ''' stock status, where it is set unavailable.
    ''' </summary>
    <Fact>
    Public Sub FoodInfoAndStockStatus()
        Using s As BrabeLioSession = StartShop()
            Dim item As ucItemFood = Food(s, "Napoli")
            s.Main.btnUtil.PerformClick()
            s.Main._UtilForm.btnHelp.PerformClick()
            Raise(item, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
            Dim info As frmInfoForm = Application.OpenForms.OfType(Of frmInfoForm)().Single()
            Assert.Equal("**  8.00 - 12.00  **", info.lblInfo.Text)
            info.Close()

            s.Answer(Of frmFoodStatus)(Sub(frm)
                                           frm.chkIsAvailable.Checked = False
                                           frm.btnSave.PerformClick()
                                       End Sub)
            Raise(item, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
            WaitFor(Function() s.PendingAnswers = 0 AndAlso Not Application.OpenForms.OfType(Of frmFoodStatus)().Any())
            Assert.False(CBool(s.Scalar("SELECT IsAvailable FROM tFood WHERE Descr = 'Napoli'")))
        End Using
    End Sub

    <Fact>
    Public Sub Exit_ClosesTheProgram()
        Using s As BrabeLioSession = StartShop()
            s.Main.btnExit.PerformClick()
            Assert.True(s.Main.IsDisposed OrElse Not s.Main.Visible)
        End Using
    End Sub

    ''' <summary>
    ''' The customer panel's history button opens the customer's earlier orders.
    ''' </summary>
    <Fact>
    Public Sub OrderHistory_OpensFromTheCustomerPanel()
        Using s As BrabeLioSession = StartShop()
            Dim OrderID As Decimal = AddOrder(s, "Take Away")
            s.Main.ucAllOrderListControl._OrderList._RefreshList(True)
            s.Main.ucAllOrderListControl._OrderList._GetItemByID(OrderID).PerformClick()
            Dim CustomerID As Decimal = 0
            s.Answer(Of frmOrderHistory)(Sub(frm)
                                             CustomerID = frm._CustomerID
                                             frm.Close()
                                         End Sub)
            s.Main.ucCustomerOrderControl.btnOrderHistory.PerformClick()

            Assert.Equal(0, s.PendingAnswers)
            Assert.Equal(g_GeneralCustomerID, CustomerID)
        End Using
    End Sub

#Region " The shop "

    ''' <summary>
    ''' A session whose shop has a delivery and a take-away order type, a group "Pizzas" with a
    ''' Napoli pizza in two sizes (Small 8.00, Large 12.00, VAT 20%), started with the settings given
    ''' (name, value pairs); new orders ask for their type.
    ''' </summary>
    Private Shared Function StartShop(ByVal ParamArray aSettings() As String) As BrabeLioSession
        Dim s As New BrabeLioSession(False)
        Try
            s.Execute("INSERT INTO tOrderType (Descr, iOrderDestination) VALUES ('Delivery', 0)")
            s.Execute("INSERT INTO tOrderType (Descr, iOrderDestination) VALUES ('Take Away', 1)")
            Dim dGroup As Decimal = CDec(s.Scalar("INSERT INTO tFoodGroup (Descr, bActive, iOrder) VALUES ('Pizzas', 1, 1); SELECT SCOPE_IDENTITY()"))
            Dim dFood As Decimal = CDec(s.Scalar("INSERT INTO tFood (Descr, FoodGroupID, sNo, bActive, iOrder, dVAT, IsAvailable) VALUES ('Napoli', @p0, 'P1', 1, 1, 0.2, 1); SELECT SCOPE_IDENTITY()", dGroup))
            Dim dSmall As Decimal = CDec(s.Scalar("INSERT INTO tVariation (Descr) VALUES ('Small'); SELECT SCOPE_IDENTITY()"))
            Dim dLarge As Decimal = CDec(s.Scalar("INSERT INTO tVariation (Descr) VALUES ('Large'); SELECT SCOPE_IDENTITY()"))
            s.Execute("INSERT INTO tFoodVariation (Descr, FoodID, VariationID, dPrice, iPiece) VALUES ('Small', @p0, @p1, 8, 1)", dFood, dSmall)
            Dim dLargeFV As Decimal = CDec(s.Scalar("INSERT INTO tFoodVariation (Descr, FoodID, VariationID, dPrice, iPiece) VALUES ('Large', @p0, @p1, 12, 1); SELECT SCOPE_IDENTITY()", dFood, dLarge))
            Dim dCan As Decimal = CDec(s.Scalar("INSERT INTO tVariation (Descr) VALUES ('Can'); SELECT SCOPE_IDENTITY()"))
            Dim dCola As Decimal = CDec(s.Scalar("INSERT INTO tFood (Descr, FoodGroupID, sNo, bActive, iOrder, dVAT, IsAvailable) VALUES ('Cola', @p0, '7', 1, 2, 0.2, 1); SELECT SCOPE_IDENTITY()", dGroup))
            Dim dColaFV As Decimal = CDec(s.Scalar("INSERT INTO tFoodVariation (Descr, FoodID, VariationID, dPrice, iPiece) VALUES ('Can', @p0, @p1, 2, 1); SELECT SCOPE_IDENTITY()", dCola, dCan))
            Dim dMenu As Decimal = CDec(s.Scalar("INSERT INTO tFood (Descr, FoodGroupID, sNo, bActive, iOrder, dVAT, bBundle, iType, IsAvailable) VALUES ('Menu', @p0, 'M1', 1, 3, 0.2, 1, 1, 1); SELECT SCOPE_IDENTITY()", dGroup))
            s.Execute("INSERT INTO tFoodVariation (Descr, FoodID, dPrice, iPiece) VALUES ('Menu', @p0, 13, 1)", dMenu)
            For Each dFV As Decimal In {dLargeFV, dColaFV}
                Dim dPart As Decimal = CDec(s.Scalar("INSERT INTO tFoodBundle (FoodID) VALUES (@p0); SELECT SCOPE_IDENTITY()", dMenu))
                s.Execute("INSERT INTO tFoodBundleDetail (FoodBundleID, FoodVariationID) VALUES (@p0, @p1)", dPart, dFV)
            Next
            SetParam(s, "OnNewOrderAskForType", "1")
            For i As Integer = 0 To aSettings.Length - 1 Step 2
                SetParam(s, aSettings(i), aSettings(i + 1))
            Next
            s.Answer(Of frmKeyGen)(Sub(frm) frm.btnLater.PerformClick())
            s.Answer(Of frmPasswordSelectUser)(Sub(frm) BrabeLioSession.TypeCode(frm, BrabeLioSession.s_sAdminCode))
            s.Start()
        Catch
            s.Dispose()
            Throw
        End Try
        Return s
    End Function

    Private Shared Sub SetParam(ByVal s As BrabeLioSession, ByVal sName As String, ByVal sValue As String)
        If s.Execute("UPDATE tParameter SET ParamValue = @p1 WHERE ParamName = @p0", sName, sValue) = 0 Then
            s.Execute("INSERT INTO tParameter (ParamName, ParamValue, ValueType) VALUES (@p0, @p1, 2)", sName, sValue)
        End If
    End Sub

    ''' <summary>
    ''' Picks John Smith, a customer with a standing discount of 10%, for the order by his phone,
    ''' the discount taken.
    ''' </summary>
    Private Shared Sub PickDiscountCustomer(ByVal s As BrabeLioSession)
        s.Execute("INSERT INTO tCustomer (Descr, CustomerDiscountID) VALUES ('John Smith', 10)")
        s.Execute("INSERT INTO tCustomerContact (CustomerID, sName, sLastName, sPhone, IsDefault, sApartment, sBell) SELECT ID, 'John', 'Smith', '5551234', 1, '', '' FROM tCustomer WHERE Descr = 'John Smith'")
        Dim uc As ucCustomerOrder = s.Main.ucCustomerOrderControl
        uc.txtsPhone.Text = "555"
        Raise(uc.txtsPhone, "OnKeyUp", New KeyEventArgs(Keys.End))
        WaitFor(Function() uc.lstsPhone.Items.Count > 0)
        s.Answer(Of frmSelectDiscount)(Sub(frm) frm.btnDiscount.PerformClick())
        uc.lstsPhone.SelectedIndex = 0
        Raise(uc.lstsPhone, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Olives, a topping of the Napoli at 1.50.
    ''' </summary>
    Private Shared Sub AddOlives(ByVal s As BrabeLioSession)
        Dim dMaterial As Decimal = CDec(s.Scalar("INSERT INTO tMaterial (Descr) VALUES ('Olives'); SELECT SCOPE_IDENTITY()"))
        s.Execute("INSERT INTO tTopping (FoodID, MaterialID, dPrice) SELECT ID, @p0, 1.5 FROM tFood WHERE Descr = 'Napoli'", dMaterial)
    End Sub

    ''' <summary>
    ''' Answers the next topping picker with its first topping.
    ''' </summary>
    Private Shared Sub PickTopping(ByVal s As BrabeLioSession)
        s.Answer(Of frmSelectToppingMultiColumn)(Sub(t)
                                                     t.UcMaterialList1._Children(0).PerformClick()
                                                     t.btnReturnSelected.PerformClick()
                                                 End Sub)
    End Sub

    ''' <summary>
    ''' Starts a counter order of this type with the New Order button.
    ''' </summary>
    Private Shared Sub NewOrder(ByVal s As BrabeLioSession, ByVal sType As String)
        s.Answer(Of frmSelectOrderType)(Sub(frm) ClickText(frm, sType))
        s.Main.btnNewOrder.PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The order lines as "total|VAT|variation|toppings", one a line.
    ''' </summary>
    Private Shared Function Lines(ByVal s As BrabeLioSession) As String
        Dim l As New List(Of String)
        Using conn As New SqlClient.SqlConnection(SmallDb.ConnectionString(s.DbName)),
              cmd As New SqlClient.SqlCommand("SELECT l.dTotal, l.dVAT, v.Descr, (SELECT COUNT(*) FROM tOLTopping WHERE OrderLineID = l.ID) FROM tOrderLine l " &
                                              "LEFT JOIN tOLVariation o ON o.OrderLineID = l.ID LEFT JOIN tFoodVariation v ON v.ID = o.FoodVariationID WHERE l.iType = 0 ORDER BY l.ID", conn)
            conn.Open()
            Using r As SqlClient.SqlDataReader = cmd.ExecuteReader()
                While r.Read()
                    l.Add(CDec(r(0)).ToString("0.00") & "|" & CDec(r(1)).ToString("0.00") & "|" & If(r.IsDBNull(2), "", r.GetString(2)) & "|" & CInt(r(3)))
                End While
            End Using
        End Using
        Return String.Join(vbLf, l)
    End Function

    ''' <summary>
    ''' The catalogue button of a food, its group opened (a click on the group's button) as a user
    ''' opens it.
    ''' </summary>
    Private Shared Function Food(ByVal s As BrabeLioSession, ByVal sDescr As String) As ucItemFood
        Dim item As ucItemFood = CatalogueItems(s.Main).First(Function(c) c._Descr = sDescr AndAlso c._ParentGroupList IsNot Nothing AndAlso c IsNot c._ParentGroupList._ParentItem)
        If Not item.Visible Then item._ParentGroupList._ParentItem.PerformClick()
        Return item
    End Function

    Private Shared Function CatalogueItems(ByVal parent As Control) As List(Of ucItemFood)
        Dim l As New List(Of ucItemFood)
        For Each c As Control In parent.Controls
            If TypeOf c Is ucItemFood Then l.Add(CType(c, ucItemFood))
            l.AddRange(CatalogueItems(c))
        Next
        Return l
    End Function

    ''' <summary>
    ''' Picks the first food a bundle part offers.
    ''' </summary>
    Private Shared Sub PickFirstRow(ByVal frm As frmSelectFood)
        frm.grdBundleDetail.CurrentCell = frm.grdBundleDetail.Rows(0).Cells.Cast(Of DataGridViewCell)().First(Function(c) c.Visible)
        frm.grdBundleDetail.Rows(0).Selected = True
        frm.btnReturnSelected.PerformClick()
    End Sub

    ''' <summary>
    ''' Raises a control's event as the user's action does (OnClick, OnValidated, OnMouseUp, ...).
    ''' </summary>
    Private Shared Sub Raise(ByVal ctrl As Control, ByVal sOnEvent As String, ByVal e As EventArgs)
        Dim m As Reflection.MethodInfo = Nothing
        Dim t As Type = ctrl.GetType()
        While m Is Nothing
            m = t.GetMethod(sOnEvent, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.DeclaredOnly)
            t = t.BaseType
        End While
        m.Invoke(ctrl, New Object() {e})
    End Sub

    ''' <summary>
    ''' Types a value on the touch keypad that the next frmSelectPricePOS opens beside itself, then
    ''' returns it.
    ''' </summary>
    Private Shared Sub TypeOnKeypad(ByVal s As BrabeLioSession, ByVal sValue As String)
        s.Answer(Of frmSelectPricePOS)(Sub(frm) Later(frm, Sub()
                                                               Dim kb As frmFloatKeyboard = frm.OwnedForms.OfType(Of frmFloatKeyboard)().First()
                                                               For Each c As Char In sValue
                                                                   CType(kb.Controls.Find("btn_" & c, True)(0), Button).PerformClick()
                                                               Next
                                                               frm.btnReturnSelected.PerformClick()
                                                           End Sub))
    End Sub

    ''' <summary>
    ''' A new order of today of this type with one Cola line, as the order screen leaves it; returns
    ''' its ID.
    ''' </summary>
    Private Shared Function AddOrder(ByVal s As BrabeLioSession, ByVal sType As String) As Decimal
        Dim dDateNo As Decimal = g_GetTodaysOrderDateNo()
        Dim dOrderNo As Decimal = g_GetNextOrderNo()
        Dim OrderID As Decimal = CDec(s.Scalar("INSERT INTO tOrder (OrderDateNo, OrderNo, dtTime, UserID, iStatus, OrderTypeID, CustomerContactID, dFinalTotal, sComments) " &
                                               "SELECT @p0, @p1, @p2, 1, 0, ID, @p4, 2, '' FROM tOrderType WHERE Descr = @p3; SELECT SCOPE_IDENTITY()", dDateNo, dOrderNo, Now, sType, g_GeneralCustomerContactID))
        s.Execute("INSERT INTO tOrderLine (OrderID, FoodID, dPiece, dPrice, dVAT, dTotal, dItemPrice, iOrder, sNote) SELECT @p0, ID, 1, 1.67, 0.33, 2, 1.67, 1, '' FROM tFood WHERE Descr = 'Cola'", OrderID)
        Return OrderID
    End Function

    ''' <summary>
    ''' Lets the window work (timers included) until the condition holds, for up to 10 s.
    ''' </summary>
    Private Shared Sub WaitFor(ByVal condition As Func(Of Boolean))
        Dim sw As Stopwatch = Stopwatch.StartNew()
        While Not condition() AndAlso sw.Elapsed.TotalSeconds < 10
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
    End Sub

    ''' <summary>
    ''' The texts (pdftotext) of the PDFs the CUPS PDF queue wrote since dtStart that hold sMarker,
    ''' once there are iCount of them (or after 60 s).
    ''' </summary>
    Private Shared Function Printed(ByVal dtStart As Date, ByVal sMarker As String, ByVal iCount As Integer) As List(Of String)
        Dim aFolders() As String = {IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF"), "/var/spool/cups-pdf/ANONYMOUS"}
        Dim lTexts As New List(Of String)
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Do
            lTexts.Clear()
            For Each sFolder As String In aFolders.Where(Function(f) IO.Directory.Exists(f))
                For Each sPdf As String In IO.Directory.GetFiles(sFolder, "*.pdf").Where(Function(f) IO.File.GetLastWriteTime(f) >= dtStart.AddSeconds(-1))
                    Using p As Process = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & sPdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                        Dim sText As String = p.StandardOutput.ReadToEnd()
                        p.WaitForExit()
                        If sText.IndexOf(sMarker, StringComparison.OrdinalIgnoreCase) >= 0 Then lTexts.Add(sText)
                    End Using
                Next
            Next
            If lTexts.Count >= iCount OrElse sw.Elapsed.TotalSeconds > 60 Then Return lTexts
            Threading.Thread.Sleep(500)
        Loop
    End Function

    ''' <summary>
    ''' Runs the steps on the dialog from its own message loop once the answering timer's tick is
    ''' over, so a dialog they open in turn is answered too (the timer does not tick inside its own
    ''' tick).
    ''' </summary>
    Private Shared Sub Later(ByVal frm As Form, ByVal steps As Action)
        frm.BeginInvoke(steps)
    End Sub

    ''' <summary>
    ''' Clicks the button of a dialog that shows this text.
    ''' </summary>
    Private Shared Sub ClickText(ByVal frm As Control, ByVal sText As String)
        CType(FindText(frm, sText), Button).PerformClick()
    End Sub

    Private Shared Function FindText(ByVal parent As Control, ByVal sText As String) As Control
        For Each c As Control In parent.Controls
            If c.Text = sText Then Return c
            Dim found As Control = FindText(c, sText)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

#End Region

End Class
