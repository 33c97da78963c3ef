Imports System.Reflection
Imports BrabeLio
Imports Xunit

''' <summary>
''' The customer panel of the current order: finding a known customer as you type, a new
''' customer with a new street and post code, other addresses, the general customer, the order type
''' and the delivery fee, the standing discount, the order history with its reorder, and the
''' customer's details with reward points and gift cards.
''' </summary>
<Collection("Forms")>
Public Class CustomerTests

    ''' <summary>
    ''' Searches for one customer by each of the three type-ahead boxes in turn. Each list line
    ''' starts with the typed field and then gives the rest: phone then name, name then phone,
    ''' street then name. Every pick must put that customer's contact on the order row, and Clear
    ''' must take it off again.
    ''' </summary>
    <Fact>
    Public Sub FindCustomer_ByPhoneNameOrStreet_LoadsItIntoTheOrder()
        Using s As BrabeLioSession = StartShop()
            ' The 2.5 goes on the street row as its fee, so it is the amount the order's fee line
            ' is expected to carry once this customer is picked.
            Dim dContact As Decimal = AddCustomer(s, "John", "Smith", "5551234", "High Street", 2.5D)
            NewOrder(s, "Delivery")
            Dim uc As ucCustomerOrder = s.Main.ucCustomerOrderControl

            ' Only a prefix is typed, so the customer reaches the order only through the
            ' type-ahead list and a click on its line, not through the box's text.
            TypeIn(uc.txtsPhone, "555")
            Pick(s, uc.lstsPhone, "5551234  John Smith")
            Assert.Equal("John Smith", uc.txtFullName.Text)
            Assert.Equal("High Street", uc.txtStreetID.Text)
            Assert.Equal(dContact, CDec(s.Scalar("SELECT CustomerContactID FROM tOrder")))
            ' iType = 1 marks the delivery fee line in every query of this class; its total equals
            ' the street fee, 2.50.
            Assert.Equal(2.5D, CDec(s.Scalar("SELECT dTotal FROM tOrderLine WHERE iType = 1")))

            ' After Clear, the phone box is empty and the order's CustomerContactID goes back to
            ' NULL, which Scalar hands back as DBNull.
            uc.btnClear.PerformClick()
            Assert.Equal("", uc.txtsPhone.Text)
            Assert.True(IsDBNull(s.Scalar("SELECT CustomerContactID FROM tOrder")))
            ' The name list shows the name first and the phone after, two spaces apart, the other
            ' way round from the phone list.
            TypeIn(uc.txtFullName, "Smi")
            Pick(s, uc.lstFullName, "John Smith  5551234")
            Assert.Equal("5551234", uc.txtsPhone.Text)

            uc.btnClear.PerformClick()
            ' The street list shows the street, then the customer's name, so the same contact can
            ' be reached from its address alone.
            TypeIn(uc.txtStreetID, "Hig")
            Pick(s, uc.lstStreetID, "High Street  John Smith")
            Assert.Equal(dContact, CDec(s.Scalar("SELECT CustomerContactID FROM tOrder")))
            ' s.Messages gathers the text of every message the program showed, so an empty join
            ' means no message appeared during the searches.
            Assert.Equal("", String.Join(";", s.Messages))
        End Using
    End Sub

    ''' <summary>
    ''' Another customer picked (search mode on again), or the customer cleared, leaves the order
    ''' the fee of the pick, not the fee line it had.
    ''' </summary>
    <Fact>
    Public Sub PickAnotherCustomerOrClear_TheOrderCarriesTheFeeOfThePick()
        ' Both customers share the 555 prefix. Only the first has a street fee, so the fee line
        ' appearing and disappearing tells which customer the order holds.
        Using s As BrabeLioSession = StartShop()
            AddCustomer(s, "John", "Smith", "5551234", "High Street", 2.5D)
            AddCustomer(s, "Mary", "Jones", "5559999", "Low Road", 0D)
            NewOrder(s, "Delivery")
            Dim uc As ucCustomerOrder = s.Main.ucCustomerOrderControl
            TypeIn(uc.txtsPhone, "555")
            Pick(s, uc.lstsPhone, "5551234  John Smith")
            ' The pick has just loaded the first customer. The search box is ticked again so that
            ' the name typed next looks up another customer.
            uc.chkSearching.Checked = True
            TypeIn(uc.txtFullName, "Mar")
            Pick(s, uc.lstFullName, "Mary Jones  5559999")
            ' One query returns the order's customer name and the number of fee lines, joined by a
            ' bar. "Mary Jones|0" means the second customer replaced the first, and her 0 fee left
            ' no line behind from the 2.50 one.
            Assert.Equal("Mary Jones|0", s.Scalar("SELECT u.Descr + '|' + CAST((SELECT COUNT(*) FROM tOrderLine WHERE iType = 1) AS VARCHAR(5)) FROM tOrder o JOIN tCustomerContact c ON c.ID = o.CustomerContactID JOIN tCustomer u ON u.ID = c.CustomerID"))

            ' Clear, then pick the fee-bearing customer again and clear once more. The order
            ' should end with no fee line, not with the 2.50 line the pick added.
            uc.btnClear.PerformClick()
            TypeIn(uc.txtFullName, "Smi")
            Pick(s, uc.lstFullName, "John Smith  5551234")
            uc.btnClear.PerformClick()
            ' A count of 0 shows that Clear removed the fee line and did not only unlink the
            ' contact.
            Assert.Equal(0, CInt(s.Scalar("SELECT COUNT(*) FROM tOrderLine WHERE iType = 1")))
            Assert.Equal("", String.Join(";", s.Messages))
        End Using
    End Sub

    ''' <summary>
    ''' A box emptied and typed again with another first letter before the list's timer ticks
    ''' lists the rows of the new letter (the name box, and the area box with its own search).
    ''' </summary>
    <Fact>
    Public Sub TypeAhead_AnotherFirstLetterTypedAtOnce_ListsItsRows()
        Using s As BrabeLioSession = StartShop()
            AddCustomer(s, "John", "Smith", "5551234", "High Street", 0D)
            AddCustomer(s, "Mary", "Jones", "5559999", "Low Road", 0D)
            ' Areas are inserted straight into the table. The area box looks them up with its own
            ' search, apart from the customer lists.
            s.Execute("INSERT INTO tArea (Descr) VALUES ('Camden'), ('Islington')")
            NewOrder(s, "Delivery")
            Dim uc As ucCustomerOrder = s.Main.ucCustomerOrderControl
            TypeIn(uc.txtFullName, "Joh")
            WaitForItem(uc.lstFullName, "John Smith  5551234")
            ' The two TypeIn calls run with no message pumping between them. The empty text and
            ' "Mar" therefore both arrive before the list's timer can search for either one.
            TypeIn(uc.txtFullName, "")
            TypeIn(uc.txtFullName, "Mar")
            WaitForItem(uc.lstFullName, "Mary Jones  5559999")

            TypeIn(uc.txtAreaID, "Cam")
            WaitForItem(uc.lstAreaID, "Camden")
            TypeIn(uc.txtAreaID, "")
            TypeIn(uc.txtAreaID, "Isl")
            WaitForItem(uc.lstAreaID, "Islington")
            ' The list must hold exactly one row. A "Camden" left over from the earlier search
            ' would appear in the joined text.
            Assert.Equal("Islington", String.Join(";", uc.lstAreaID.Items.Cast(Of String)()))
        End Using
    End Sub

    ''' <summary>
    ''' Keys typed as fast as the list's timer ticks: a box erased and typed again with the same
    ''' first letter lists the rows of what it holds: the phone box, and the area box
    ''' with its own search.
    ''' </summary>
    <Fact>
    Public Sub TypeAhead_SameFirstLetterRetyped_ListsItsRows()
        Using s As BrabeLioSession = StartShop()
            AddCustomer(s, "John", "Smith", "5551234", "High Street", 0D)
            AddCustomer(s, "Anna", "Brown", "5553333", "High Street", 0D)
            s.Execute("INSERT INTO tArea (Descr) VALUES ('Westminster'), ('Wembley')")
            NewOrder(s, "Delivery")
            Dim uc As ucCustomerOrder = s.Main.ucCustomerOrderControl
            ' TypeKeys changes the text one character at a time and raises a key up for each, all
            ' without pumping messages. This copies keys typed faster than the timer ticks.
            TypeKeys(uc.txtsPhone, "5551")
            WaitForItem(uc.lstsPhone, "5551234  John Smith")
            ' Four backspaces erase "5551", and "5553" is typed at once. The box keeps the same
            ' first character, 5, throughout.
            TypeKeys(uc.txtsPhone, StrDup(4, ControlChars.Back) & "5553")
            WaitForItem(uc.lstsPhone, "5553333  Anna Brown")
            ' Only the second customer may be listed. A row for "5551234" would mean the list
            ' still held the search of the erased text.
            Assert.Equal("5553333  Anna Brown", String.Join(";", uc.lstsPhone.Items.Cast(Of String)()))

            TypeKeys(uc.txtAreaID, "Wes")
            WaitForItem(uc.lstAreaID, "Westminster")
            ' Three backspaces erase "Wes", and "Wem" follows at once, again with the same first
            ' letter, W.
            TypeKeys(uc.txtAreaID, StrDup(3, ControlChars.Back) & "Wem")
            WaitForItem(uc.lstAreaID, "Wembley")
        End Using
    End Sub

    ''' <summary>
    ''' The area box erased, searched empty, and typed again lists each area of the letter once.
    ''' </summary>
    <Fact>
    Public Sub TypeAhead_AreaTypedAgain_ListsEachAreaOnce()
        Using s As BrabeLioSession = StartShop()
            s.Execute("INSERT INTO tArea (Descr) VALUES ('Camden'), ('Westminster'), ('Marylebone')")
            NewOrder(s, "Delivery")
            Dim uc As ucCustomerOrder = s.Main.ucCustomerOrderControl
            TypeKeys(uc.txtAreaID, "Wes")
            WaitForItem(uc.lstAreaID, "Westminster")
            ' All three characters are erased, which leaves the box empty.
            TypeKeys(uc.txtAreaID, StrDup(3, ControlChars.Back))
            ' The pumps between the keys give the search on the empty box and the search on "W"
            ' each their own turn, unlike the back-to-back keys of the other type-ahead tests.
            ScreenTests.Pump(1500)
            TypeKeys(uc.txtAreaID, "W")
            ScreenTests.Pump(1500)
            ' Westminster is the only W area, so a row added twice by the two searches would show
            ' as "Westminster;Westminster".
            Assert.Equal("Westminster", String.Join(";", uc.lstAreaID.Items.Cast(Of String)()))
        End Using
    End Sub

    ''' <summary>
    ''' After Clear Customer the phone list shown again for the next key holds no row of the search
    ''' it dropped, so a click on it at once (before the timer searches) takes no customer.
    ''' </summary>
    <Fact>
    Public Sub ClearCustomer_PhoneListClickedAtOnce_TakesNoDroppedRow()
        Using s As BrabeLioSession = StartShop()
            AddCustomer(s, "John", "Smith", "5551234", "High Street", 0D)
            AddCustomer(s, "Anna", "Brown", "5553333", "High Street", 0D)
            NewOrder(s, "Delivery")
            Dim uc As ucCustomerOrder = s.Main.ucCustomerOrderControl
            TypeKeys(uc.txtsPhone, "555")
            ' Waiting for the second row means the list is filled with the rows of the "555"
            ' search before Clear drops it.
            WaitForItem(uc.lstsPhone, "5553333  Anna Brown")
            uc.btnClear.PerformClick()
            ' A single key and no pump, so the timer has not yet run a search for "5".
            TypeKeys(uc.txtsPhone, "5")
            ' The row under the click, if the list shows one.
            uc.lstsPhone.SelectedIndex = uc.lstsPhone.Items.Count - 1
            ' With an empty list the index set just above is -1. ListBox takes that as no
            ' selection, so the click still runs either way.
            Raise(uc.lstsPhone, "OnClick", EventArgs.Empty)
            ' Whether the list is empty or holds only fresh rows, the click must leave the order
            ' with no contact.
            Assert.True(IsDBNull(s.Scalar("SELECT CustomerContactID FROM tOrder")))
            Assert.Equal("", String.Join(";", s.Messages))
        End Using
    End Sub

    <Fact>
    Public Sub NewCustomer_WithNewStreetAndPostCode_IsSavedWithTheOrder()
        Using s As BrabeLioSession = StartShop()
            NewOrder(s, "Delivery")
            Dim uc As ucCustomerOrder = s.Main.ucCustomerOrderControl

            ' A phone no customer has, so the fields typed next describe a new customer rather
            ' than a search result.
            TypeIn(uc.txtsPhone, "5559876")
            TypeIn(uc.txtFullName, "Ann Lee")
            TypeIn(uc.txtsHouseNumber, "7")
            TypeIn(uc.txtStreetID, "Baker Street")
            ' The box takes the post code in lower case with no space, and leaving it (Validated)
            ' rewrites it as "NW1 6XE".
            TypeIn(uc.txtPostCodeID, "nw16xe")
            Assert.Equal("NW1 6XE", uc.txtPostCodeID.Text)
            ' Leaving the order's tab saves the customer, so the rows checked next exist only
            ' after this change of tab.
            s.Main.TabControl1.SelectedIndex = 0

            Assert.Equal("", String.Join(";", s.Messages))
            Assert.Equal("Ann Lee", s.Scalar("SELECT Descr FROM tCustomer WHERE ID = (SELECT CustomerID FROM tCustomerContact WHERE sPhone = '5559876')"))
            ' The full name typed as one text is stored split into first and last name. The new
            ' street and post code rows are both linked from the contact that sits on the order.
            Assert.Equal("Baker Street|NW1 6XE|Ann|Lee|7", s.Scalar("SELECT s.Descr + '|' + p.Descr + '|' + c.sName + '|' + c.sLastName + '|' + c.sHouseNumber FROM tOrder o JOIN tCustomerContact c ON c.ID = o.CustomerContactID JOIN tStreet s ON s.ID = c.StreetID JOIN tPostCode p ON p.ID = c.PostCodeID"))
        End Using
    End Sub

    <Fact>
    Public Sub NewCustomer_WrongPostCode_IsNotSaved()
        Using s As BrabeLioSession = StartShop()
            NewOrder(s, "Delivery")
            Dim uc As ucCustomerOrder = s.Main.ucCustomerOrderControl

            TypeIn(uc.txtsPhone, "5559876")
            ' "12345" is not taken as a post code. The tab change then shows "Wrong Postal Code"
            ' and saves no contact for the phone.
            TypeIn(uc.txtPostCodeID, "12345")
            s.Main.TabControl1.SelectedIndex = 0

            Assert.Equal("Wrong Postal Code", String.Join(";", s.Messages))
            Assert.Equal(0, CInt(s.Scalar("SELECT COUNT(*) FROM tCustomerContact WHERE sPhone = '5559876'")))
        End Using
    End Sub

    <Fact>
    Public Sub OtherAddress_PickAddAndSetDefault()
        Using s As BrabeLioSession = StartShop()
            Dim dHome As Decimal = AddCustomer(s, "John", "Smith", "5551234", "High Street", 2.5D)
            ' The second address belongs to the same customer but has its own phone and street,
            ' and it is not the default.
            Dim dWork As Decimal = AddAddress(s, dHome, "5557777", "Low Road")
            NewOrder(s, "Delivery")
            Dim uc As ucCustomerOrder = s.Main.ucCustomerOrderControl
            TypeIn(uc.txtsPhone, "5551234")
            Pick(s, uc.lstsPhone, "5551234  John Smith")

            ' Answer registers how the dialog is to be handled before the click that opens it.
            ' Here it clicks the button of the second address.
            s.Answer(Of frmSelectCustomerContact)(Sub(frm) AddressButton(frm, dWork).PerformClick())
            uc.btnSelectContact.PerformClick()
            Assert.Equal("Low Road", uc.txtStreetID.Text)
            ' The order row is read only after the save by tab change, so the contact check sees
            ' what was stored.
            SaveByTabs(s)
            Assert.Equal(dWork, CDec(s.Scalar("SELECT CustomerContactID FROM tOrder")))

            ' A new shipping address is made from the contact now on the order, the second
            ' address. Its phone is stored with "(1)" added, as the next check shows.
            s.Answer(Of frmSelectCustomerContact)(Sub(frm) frm.btnNewShippingAddress.PerformClick())
            uc.btnSelectContact.PerformClick()
            SaveByTabs(s)
            Assert.Equal("5557777(1)", s.Scalar("SELECT c.sPhone FROM tOrder o JOIN tCustomerContact c ON c.ID = o.CustomerContactID"))
            ' The customer ID is read from the home contact, then all its contacts are listed in
            ' ID order: home, second, and the new copy.
            Assert.Equal("5551234;5557777;5557777(1)", String.Join(";", Column(s, "SELECT sPhone FROM tCustomerContact WHERE CustomerID = @p0 ORDER BY ID", s.Scalar("SELECT CustomerID FROM tCustomerContact WHERE ID = @p0", dHome))))

            ' In set-as-default mode a click on an address makes it the default. Cancel then
            ' closes the dialog, and the default stays set.
            s.Answer(Of frmSelectCustomerContact)(Sub(frm)
                                                     frm.btnSetAsDefault.PerformClick()
                                                     AddressButton(frm, dWork).PerformClick()
                                                     frm.btnCancel.PerformClick()
                                                 End Sub)
            uc.btnSelectContact.PerformClick()
            ' Only one contact of the customer may be default, the second address. The home
            ' contact, stored as default, must have lost the flag.
            Assert.Equal(dWork.ToString, String.Join(";", Column(s, "SELECT ID FROM tCustomerContact WHERE IsDefault = 1 AND CustomerID = @p0", s.Scalar("SELECT CustomerID FROM tCustomerContact WHERE ID = @p0", dHome))))
            Assert.Equal("", String.Join(";", s.Messages))
        End Using
    End Sub

    ''' <summary>
    ''' The Map button hands the customer's address to the browser (stubs/browser, reached through a
    ''' link named by the URL it expects, in a folder put on PATH).
    ''' </summary>
    <Fact>
    Public Sub Map_HandsTheDeliveryAddressToTheBrowser()
        ' A folder unique to this run, named by a GUID in "N" form (32 hex digits, no hyphens). It
        ' holds the stub's link and its log.
        Dim sFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "browser-stub-" & Guid.NewGuid().ToString("N"))
        Dim sLog As String = IO.Path.Combine(sFolder, "opened.log")
        ' The expected address text is built from the house number 7, the street, the country and
        ' the post code set up below. The stub's link is named by it.
        Dim sUrl As String = "https://www.google.co.uk/maps/search/7+High+Street,+UK,+NW1 6XE/?hl=en"
        Dim sPath As String = Environment.GetEnvironmentVariable("PATH")
        Using s As BrabeLioSession = StartShop(),
              p As Process = Process.Start(New ProcessStartInfo(IO.Path.Combine(SmallDb.g_sBin, "..", "stubs", "browser", "browser"), "expect """ & sFolder & """ """ & sUrl & """") With {.UseShellExecute = False})
            ' PATH must not change until the stub has finished preparing the folder.
            p.WaitForExit()
            ' Putting the folder first on PATH makes the program find the stub's link there before
            ' any other browser.
            Environment.SetEnvironmentVariable("PATH", sFolder & IO.Path.PathSeparator & sPath)
            ' The stub learns the log path from this variable, and the test reads the opened URL
            ' back from that file.
            Environment.SetEnvironmentVariable("BROWSER_STUB_LOG", sLog)
            Try
                Dim dContact As Decimal = AddCustomer(s, "John", "Smith", "5551234", "High Street", 0D)
                s.Execute("INSERT INTO tPostCode (Descr) VALUES ('NW1 6XE')")
                ' The house number and post code are set on the contact directly, since
                ' AddCustomer sets neither.
                s.Execute("UPDATE tCustomerContact SET sHouseNumber = '7', PostCodeID = (SELECT ID FROM tPostCode WHERE Descr = 'NW1 6XE') WHERE ID = @p0", dContact)
                NewOrder(s, "Delivery")
                Dim uc As ucCustomerOrder = s.Main.ucCustomerOrderControl
                TypeIn(uc.txtsPhone, "5551234")
                Pick(s, uc.lstsPhone, "5551234  John Smith")

                uc.btnGetMap.PerformClick()
                Dim sw As Stopwatch = Stopwatch.StartNew()
                ' The browser runs as its own process, so the test polls the file every 100 ms for
                ' up to 10 s. A log ending in a line feed counts as a completely written line.
                Do Until IO.File.Exists(sLog) AndAlso IO.File.ReadAllText(sLog).EndsWith(vbLf) OrElse sw.Elapsed.TotalSeconds > 10
                    Threading.Thread.Sleep(100)
                Loop
                Assert.Equal("", String.Join(";", s.Messages))
                ' Trim removes the line feed the stub ends the line with.
                Assert.Equal(sUrl, IO.File.ReadAllText(sLog).Trim())
            Finally
                ' PATH, the log variable and the folder are restored or removed even when an
                ' assertion fails. The Delete is recursive, so the folder goes with its contents.
                Environment.SetEnvironmentVariable("PATH", sPath)
                Environment.SetEnvironmentVariable("BROWSER_STUB_LOG", Nothing)
                IO.Directory.Delete(sFolder, True)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub GeneralCustomer_ForAnOrderWithoutOne()
        Using s As BrabeLioSession = StartShop()
            NewOrder(s, "Take Away")
            Dim uc As ucCustomerOrder = s.Main.ucCustomerOrderControl
            ' Clear leaves the order with no customer, so the select-contact button offers the
            ' general customer dialog answered next.
            uc.btnClear.PerformClick()
            s.Answer(Of frmSelectGeneralCustomer)(Sub(frm) frm.btnReturnSelected.PerformClick())
            uc.btnSelectContact.PerformClick()
            ' The parameter is stored as text, so the order's contact ID is turned into a string
            ' before it is compared with it.
            Assert.Equal(s.Scalar("SELECT ParamValue FROM tParameter WHERE ParamName = 'GeneralCustomerContactID'"), CDec(s.Scalar("SELECT CustomerContactID FROM tOrder")).ToString)
            Assert.Equal("", String.Join(";", s.Messages))
        End Using
    End Sub

    ''' <summary>
    ''' A new phone is linked to an existing customer (the order type asks for a phone, so the
    ''' general customer is not offered): it becomes another address of that customer, on the order.
    ''' </summary>
    <Fact>
    Public Sub LinkedCustomer_NewPhoneBecomesAnAddressOfTheCustomer()
        Using s As BrabeLioSession = StartShop()
            Dim dHome As Decimal = AddCustomer(s, "John", "Smith", "5551234", "High Street", 0D)
            ' The row is inserted through a SELECT, so it takes the Delivery type's ID by its
            ' name.
            s.Execute("INSERT INTO tOrderTypeForceField (OrderTypeID, iCustomerField, iFieldStatus) SELECT ID, 0, 1 FROM tOrderType WHERE Descr = 'Delivery'")
            ' Read again as Setup reads them after a change.
            g_OrderType_Array = New clsOrderTypeFiledList
            g_GetOrderTypeArrays()
            NewOrder(s, "Delivery")
            Dim uc As ucCustomerOrder = s.Main.ucCustomerOrderControl
            ' A phone that belongs to no customer, so a link to an existing customer is offered.
            TypeIn(uc.txtsPhone, "5559999")

            ' The two dialogs are answered in order. The first returns its selection, and the
            ' second finds the first customer by phone and returns the first row of its grid.
            s.Answer(Of frmSelectLinkCustomer)(Sub(frm) frm.btnReturnSelected.PerformClick())
            s.Answer(Of frmSelectCustomer)(Sub(frm)
                                               frm.txtSearch.Text = "5551234"
                                               frm.grdCustomer.Rows(0).Selected = True
                                               frm.btnReturnSelected.PerformClick()
                                           End Sub)
            uc.btnSelectContact.PerformClick()

            Assert.Equal("", String.Join(";", s.Messages))
            ' The new contact has the typed phone and takes the street of the linked customer's
            ' address.
            Assert.Equal("5559999|High Street", s.Scalar("SELECT c.sPhone + '|' + s.Descr FROM tOrder o JOIN tCustomerContact c ON c.ID = o.CustomerContactID JOIN tStreet s ON s.ID = c.StreetID"))
            Assert.Equal("John Smith", s.Scalar("SELECT u.Descr FROM tOrder o JOIN tCustomerContact c ON c.ID = o.CustomerContactID JOIN tCustomer u ON u.ID = c.CustomerID"))
            ' The new contact and the home address share one CustomerID, so no second customer was
            ' created.
            Assert.Equal(s.Scalar("SELECT CustomerID FROM tCustomerContact WHERE ID = @p0", dHome), s.Scalar("SELECT c.CustomerID FROM tOrder o JOIN tCustomerContact c ON c.ID = o.CustomerContactID"))
        End Using
    End Sub

    <Fact>
    Public Sub DeliveryFee_FollowsThePostCodeAndIsChangedByHand()
        ' StartShop takes the settings as name, value pairs, here two settings each set to "1".
        Using s As BrabeLioSession = StartShop("MinimumOrderAction", "1", "LinkDeliveryFeeType", "1")
            ' The post code carries a fee of 3. The tDeliveryFee row offers 5 as a fee chosen by
            ' hand.
            s.Execute("INSERT INTO tPostCode (Descr, Fee) VALUES ('NW1 6XE', 3)")
            s.Execute("INSERT INTO tDeliveryFee (Amount) VALUES (5)")
            NewOrder(s, "Delivery")
            Dim uc As ucCustomerOrder = s.Main.ucCustomerOrderControl
            TypeIn(uc.txtsPhone, "5559876")
            TypeIn(uc.txtPostCodeID, "NW1")
            Pick(s, uc.lstPostCodeID, "NW1 6XE")
            SaveByTabs(s)
            ' The fee line follows the post code: 3.00, even though the new customer's street
            ' carries none.
            Assert.Equal(3D, CDec(s.Scalar("SELECT dTotal FROM tOrderLine WHERE iType = 1")))

            ' The dialog's fee button shows the amount with two decimals, "5.00", and ClickText
            ' finds it by that text.
            s.Answer(Of frmSelectDeliveryFee)(Sub(frm) ClickText(frm, "5.00"))
            uc.btnDeliveryFees.PerformClick()
            Assert.Equal("Delivery Fee=5.00", uc.btnDeliveryFees.Text)
            ' The choice by hand replaces the post code fee in the same fee line: 5.00 instead of
            ' 3.00.
            Assert.Equal(5D, CDec(s.Scalar("SELECT dTotal FROM tOrderLine WHERE iType = 1")))
            Assert.Equal("", String.Join(";", s.Messages))
        End Using
    End Sub

    <Fact>
    Public Sub StandingDiscount_AppliesToTheOrderOfTheCustomer()
        Using s As BrabeLioSession = StartShop()
            Dim dContact As Decimal = AddCustomer(s, "John", "Smith", "5551234", "High Street", 0D)
            ' No WHERE clause, so the update reaches every customer row; only one exists here.
            s.Execute("UPDATE tCustomer SET CustomerDiscountID = 10")
            AddPastOrder(s, dContact)
            NewOrder(s, "Take Away")
            Dim uc As ucCustomerOrder = s.Main.ucCustomerOrderControl
            ' The answer is registered before the pick, the only action in this test that can open
            ' the discount dialog.
            s.Answer(Of frmSelectDiscount)(Sub(frm) frm.btnDiscount.PerformClick())
            TypeIn(uc.txtsPhone, "5551234")
            Pick(s, uc.lstsPhone, "5551234  John Smith")
            Assert.Equal(10D, s.Main.ucOneOrderControl._dDiscount)

            Reorder(s)
            ' The reordered line is discounted: 8.00 less 10% is 8 × 0.9 = 7.20. MAX(ID) picks the
            ' current order, which was created after the past one.
            Assert.Equal(7.2D, CDec(s.Scalar("SELECT dTotal FROM tOrderLine WHERE iType = 0 AND OrderID = (SELECT MAX(ID) FROM tOrder)")))
        End Using
    End Sub

    <Fact>
    Public Sub OrderHistory_ReorderCopiesThePastOrder()
        Using s As BrabeLioSession = StartShop()
            Dim dContact As Decimal = AddCustomer(s, "John", "Smith", "5551234", "High Street", 0D)
            AddPastOrder(s, dContact)
            NewOrder(s, "Take Away")
            Dim uc As ucCustomerOrder = s.Main.ucCustomerOrderControl
            TypeIn(uc.txtsPhone, "5551234")
            Pick(s, uc.lstsPhone, "5551234  John Smith")

            Reorder(s)
            ' The new order's food line is read back as total, pieces and variation name. The copy
            ' must keep 8.00, 1 piece and the Large variation.
            Assert.Equal("8.00|1.00|Large", s.Scalar("SELECT CAST(CAST(l.dTotal AS DECIMAL(9,2)) AS VARCHAR(20)) + '|' + CAST(CAST(l.dPiece AS DECIMAL(9,2)) AS VARCHAR(20)) + '|' + fv.Descr FROM tOrderLine l JOIN tOLVariation v ON v.OrderLineID = l.ID JOIN tFoodVariation fv ON fv.ID = v.FoodVariationID WHERE l.OrderID = (SELECT MAX(ID) FROM tOrder)"))
            ' The new order's final total comes to 8, the past order's single line.
            Assert.Equal(8D, CDec(s.Scalar("SELECT dFinalTotal FROM tOrder WHERE ID = (SELECT MAX(ID) FROM tOrder)")))
            Assert.Equal("", String.Join(";", s.Messages))
        End Using
    End Sub

    ''' <summary>
    ''' A past line with two variations is put into the current order once.
    ''' </summary>
    <Fact>
    Public Sub OrderHistory_ReorderCopiesALineWithTwoVariationsOnce()
        Using s As BrabeLioSession = StartShop()
            Dim dContact As Decimal = AddCustomer(s, "John", "Smith", "5551234", "High Street", 0D)
            AddPastOrder(s, dContact)
            ' The history's query gives the line one row per variation row.
            s.Execute("INSERT INTO tOLVariation (OrderLineID, FoodVariationID) SELECT OrderLineID, FoodVariationID FROM tOLVariation")
            NewOrder(s, "Take Away")
            Dim uc As ucCustomerOrder = s.Main.ucCustomerOrderControl
            TypeIn(uc.txtsPhone, "5551234")
            Pick(s, uc.lstsPhone, "5551234  John Smith")

            Reorder(s)
            ' Exactly one food line, iType 0, in the current order despite the two variation rows.
            Assert.Equal(1, CInt(s.Scalar("SELECT COUNT(*) FROM tOrderLine WHERE iType = 0 AND OrderID = (SELECT MAX(ID) FROM tOrder)")))
        End Using
    End Sub

    <Fact>
    Public Sub CustomerDetails_PointsBecomeAGiftCard()
        ' With one point worth 2, the 5 points set below become a gift card of 5 × 2 = 10.
        Using s As BrabeLioSession = StartShop("GiftCardOnePointWorth", "2")
            AddCustomer(s, "John", "Smith", "5551234", "High Street", 0D)
            s.Execute("UPDATE tCustomer SET dPointsEarned = 5")
            NewOrder(s, "Take Away")
            Dim uc As ucCustomerOrder = s.Main.ucCustomerOrderControl
            TypeIn(uc.txtsPhone, "5551234")
            Pick(s, uc.lstsPhone, "5551234  John Smith")

            ' The clicks run after the answering tick, so the dialogs they open are answered too.
            s.Answer(Of frmCustomerDetails)(Sub(frm) frm.BeginInvoke(Sub()
                                                                         ' The email is saved first, then the gift card is
                                                                         ' made from all the points.
                                                                         frm.txtsEmail.Text = "john@example.com"
                                                                         frm.btnSave.PerformClick()
                                                                         frm.btnCreatGiftCard.PerformClick()
                                                                         ' Once the points are spent there are none left.
                                                                         frm.btnCreatGiftCard.PerformClick()
                                                                         ' Closing the details dialog ends the chain, so the
                                                                         ' checks run after every click has been answered.
                                                                         frm.btnClose.PerformClick()
                                                                     End Sub))
            ' The number asked for when the gift card is made, so the card can be found by its sNo
            ' afterwards.
            s.Answer(Of frmSelectGiftCardNumber)(Sub(frm)
                                                     frm.txtDescr.Text = "GC100"
                                                     frm.btnReturnSelected.PerformClick()
                                                 End Sub)
            uc.btnCustomerDetail.PerformClick()

            Assert.Equal("john@example.com", s.Scalar("SELECT sEmail FROM tCustomer WHERE Descr = 'John Smith'"))
            ' 5 points × 2 = 10 on the card's current amount.
            Assert.Equal(10D, CDec(s.Scalar("SELECT d.dCurrentAmount FROM tGiftCard g JOIN tGiftCardDetail d ON d.GiftCardID = g.ID WHERE g.sNo = 'GC100'")))
            Assert.Equal(0D, CDec(s.Scalar("SELECT dPointsEarned FROM tCustomer WHERE Descr = 'John Smith'")))
            ' The second gift card click is the only one that shows a message, since by then no
            ' points remain.
            Assert.Equal("The customer has no reward points.", String.Join(";", s.Messages))
        End Using
    End Sub

    <Fact>
    Public Sub OrderType_ChangedOnThePanel_DropsTheDeliveryFee()
        Using s As BrabeLioSession = StartShop()
            AddCustomer(s, "John", "Smith", "5551234", "High Street", 2.5D)
            NewOrder(s, "Delivery")
            Dim uc As ucCustomerOrder = s.Main.ucCustomerOrderControl
            TypeIn(uc.txtsPhone, "5551234")
            Pick(s, uc.lstsPhone, "5551234  John Smith")
            ' Picking the customer on a delivery order adds exactly one fee line, from the 2.50
            ' street fee.
            Assert.Equal(1, CInt(s.Scalar("SELECT COUNT(*) FROM tOrderLine WHERE iType = 1")))

            s.Answer(Of frmSelectOrderType)(Sub(frm) ClickText(frm, "Take Away"))
            ' The order status button opens the order type dialog, and its text then shows the
            ' chosen type.
            uc.btnOrderStatus.PerformClick()
            Assert.Equal("Take Away", uc.btnOrderStatus.Text)
            Assert.Equal("Take Away", s.Scalar("SELECT t.Descr FROM tOrder o JOIN tOrderType t ON t.ID = o.OrderTypeID"))
            ' The change of type removes the fee line as well as setting the order's type.
            Assert.Equal(0, CInt(s.Scalar("SELECT COUNT(*) FROM tOrderLine WHERE iType = 1")))
            Assert.Equal("", String.Join(";", s.Messages))
        End Using
    End Sub

#Region " The shop "

    ''' <summary>
    ''' A session whose shop has a delivery and a take-away order type, started with the settings
    ''' given (name, value pairs).
    ''' </summary>
    Private Shared Function StartShop(ByVal ParamArray aSettings() As String) As BrabeLioSession
        ' If any setup step fails, the session is disposed and the error is thrown again. The
        ' caller's Using never receives it, so nothing else would close it.
        Dim s As New BrabeLioSession(False)
        Try
            s.Execute("INSERT INTO tOrderType (Descr, iOrderDestination) VALUES ('Delivery', 0)")
            s.Execute("INSERT INTO tOrderType (Descr, iOrderDestination) VALUES ('Take Away', 1)")
            ' Asking for the type on a new order makes the New Order button open the type dialog
            ' that NewOrder answers.
            SetParam(s, "OnNewOrderAskForType", "1")
            ' An odd count leaves the last name without a value, and reading i + 1 runs past the
            ' array and throws.
            For i As Integer = 0 To aSettings.Length - 1 Step 2
                SetParam(s, aSettings(i), aSettings(i + 1))
            Next
            ' Both startup dialogs are answered before Start: the key dialog is put off, and the
            ' user dialog is given the admin code.
            s.Answer(Of frmKeyGen)(Sub(frm) frm.btnLater.PerformClick())
            s.Answer(Of frmPasswordSelectUser)(Sub(frm) BrabeLioSession.TypeCode(frm, BrabeLioSession.s_sAdminCode))
            s.Start()
        Catch
            s.Dispose()
            Throw
        End Try
        Return s
    End Function

    ''' <summary>
    ''' The first column of the rows of the SQL (@p0, @p1, ... as parameters).
    ''' </summary>
    Private Shared Function Column(ByVal s As BrabeLioSession, ByVal sSql As String, ByVal ParamArray aValues() As Object) As List(Of String)
        Dim l As New List(Of String)
        ' Each call opens its own connection to the session's database. The parameters are named
        ' @p0, @p1 and on in the order of the values.
        Using conn As New System.Data.SqlClient.SqlConnection(SmallDb.ConnectionString(s.DbName)), cmd As New System.Data.SqlClient.SqlCommand(sSql, conn)
            For i As Integer = 0 To aValues.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, aValues(i))
            Next
            conn.Open()
            Using rd As System.Data.SqlClient.SqlDataReader = cmd.ExecuteReader()
                While rd.Read()
                    ' Convert.ToString turns a NULL (DBNull) into an empty string, so a NULL cell
                    ' adds "" and not an error.
                    l.Add(Convert.ToString(rd(0)))
                End While
            End Using
        End Using
        Return l
    End Function

    Private Shared Sub SetParam(ByVal s As BrabeLioSession, ByVal sName As String, ByVal sValue As String)
        ' When the UPDATE changes no row, because the parameter does not exist yet, it is
        ' inserted. A second call for the same name therefore updates and never adds a duplicate.
        If s.Execute("UPDATE tParameter SET ParamValue = @p1 WHERE ParamName = @p0", sName, sValue) = 0 Then
            s.Execute("INSERT INTO tParameter (ParamName, ParamValue, ValueType) VALUES (@p0, @p1, 2)", sName, sValue)
        End If
    End Sub

    ''' <summary>
    ''' A customer with one default address on a street with this fee; returns the address's ID.
    ''' </summary>
    Private Shared Function AddCustomer(ByVal s As BrabeLioSession, ByVal sName As String, ByVal sLastName As String, ByVal sPhone As String, ByVal sStreet As String, ByVal dFee As Decimal) As Decimal
        ' An existing street of that name is reused, which keeps its first fee and ignores dFee.
        ' Several customers on "High Street" share one row this way, and the check takes Nothing
        ' as no street found.
        Dim dStreet As Object = s.Scalar("SELECT ID FROM tStreet WHERE Descr = @p0", sStreet)
        If dStreet Is Nothing Then dStreet = s.Scalar("INSERT INTO tStreet (Descr, Fee) VALUES (@p0, @p1); SELECT SCOPE_IDENTITY()", sStreet, dFee)
        ' The customer's Descr is the first and last name joined by a space, which is the name the
        ' panel shows and the queries look for.
        Dim dCustomer As Object = s.Scalar("INSERT INTO tCustomer (Descr) VALUES (@p0); SELECT SCOPE_IDENTITY()", sName & " " & sLastName)
        ' The contact is the customer's default address, has an empty apartment and has the first
        ' name as its bell. SCOPE_IDENTITY returns a numeric value, read as Decimal.
        Return CDec(s.Scalar("INSERT INTO tCustomerContact (CustomerID, sName, sLastName, sPhone, StreetID, IsDefault, sApartment, sBell) VALUES (@p0, @p1, @p2, @p3, @p4, 1, '', @p1); SELECT SCOPE_IDENTITY()",
                             dCustomer, sName, sLastName, sPhone, dStreet))
    End Function

    ''' <summary>
    ''' Another address of the customer of this address, on its own street; returns its ID.
    ''' </summary>
    Private Shared Function AddAddress(ByVal s As BrabeLioSession, ByVal dContact As Decimal, ByVal sPhone As String, ByVal sStreet As String) As Decimal
        ' Unlike AddCustomer, it always inserts the street, with fee 0, without looking for one of
        ' that name.
        Dim dStreet As Object = s.Scalar("INSERT INTO tStreet (Descr, Fee) VALUES (@p0, 0); SELECT SCOPE_IDENTITY()", sStreet)
        ' The customer, the names and the bell are copied from the given contact. The new address
        ' is not the default.
        Return CDec(s.Scalar("INSERT INTO tCustomerContact (CustomerID, sName, sLastName, sPhone, StreetID, IsDefault, sApartment, sBell) SELECT CustomerID, sName, sLastName, @p1, @p2, 0, '', sBell FROM tCustomerContact WHERE ID = @p0; SELECT SCOPE_IDENTITY()",
                             dContact, sPhone, dStreet))
    End Function

    ''' <summary>
    ''' A delivered order of this address: one Large Margherita at 8.00.
    ''' </summary>
    Private Shared Sub AddPastOrder(ByVal s As BrabeLioSession, ByVal dContact As Decimal)
        Dim dGroup As Object = s.Scalar("INSERT INTO tFoodGroup (Descr, bActive, iOrder) VALUES ('Pizzas', 1, 1); SELECT SCOPE_IDENTITY()")
        Dim dFood As Object = s.Scalar("INSERT INTO tFood (Descr, FoodGroupID, sNo, bActive, iOrder, dVAT, IsAvailable) VALUES ('Margherita', @p0, 'P1', 1, 1, 0, 1); SELECT SCOPE_IDENTITY()", dGroup)
        Dim dLarge As Object = s.Scalar("INSERT INTO tVariation (Descr) VALUES ('Large'); SELECT SCOPE_IDENTITY()")
        Dim dFoodVariation As Object = s.Scalar("INSERT INTO tFoodVariation (Descr, FoodID, VariationID, dPrice, iPiece) VALUES ('Large', @p0, @p1, 8, 1); SELECT SCOPE_IDENTITY()", dFood, dLarge)
        ' The order is dated seven days back, linked to the contact, and totals 8, matching its
        ' single line.
        Dim dOrder As Object = s.Scalar("INSERT INTO tOrder (CustomerContactID, iStatus, OrderNo, OrderDateNo, dFinalTotal, dTotalIncVAT, dtDeliveredTime) VALUES (@p0, 5, 1, 1, 8, 8, @p1); SELECT SCOPE_IDENTITY()", dContact, Now.AddDays(-7))
        ' iType 0 makes it a food line, the kind the reorder checks count, as opposed to the iType
        ' 1 fee line.
        Dim dLine As Object = s.Scalar("INSERT INTO tOrderLine (OrderID, FoodID, dPiece, dPrice, dItemPrice, dTotal, iType, iOrder) VALUES (@p0, @p1, 1, 8, 8, 8, 0, 1); SELECT SCOPE_IDENTITY()", dOrder, dFood)
        s.Execute("INSERT INTO tOLVariation (OrderLineID, FoodVariationID) VALUES (@p0, @p1)", dLine, dFoodVariation)
    End Sub

    ''' <summary>
    ''' The customer's order history (Order History on the customer panel): the past order is put
    ''' into the current one.
    ''' </summary>
    Private Shared Sub Reorder(ByVal s As BrabeLioSession)
        s.Answer(Of frmOrderHistory)(Sub(frm)
                                         ' The first node of the history tree is selected, then
                                         ' returned into the current order before the dialog is
                                         ' closed.
                                         frm.tvOrders.SelectedNode = frm.tvOrders.Nodes(0)
                                         frm.btnReturnSelected.PerformClick()
                                         frm.btnClose.PerformClick()
                                     End Sub)
        s.Main.ucCustomerOrderControl.btnOrderHistory.PerformClick()
        ' DoEvents lets what the reorder queued run before the caller reads the order's rows.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Leaves the current order's tab and comes back: each change of tab saves the customer.
    ''' </summary>
    Private Shared Sub SaveByTabs(ByVal s As BrabeLioSession)
        ' Two changes of tab: away to the first tab and back to the order's. Each one saves.
        s.Main.TabControl1.SelectedIndex = 0
        s.Main.TabControl1.SelectedIndex = 1
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The address button of this contact in the address list.
    ''' </summary>
    Private Shared Function AddressButton(ByVal frm As frmSelectCustomerContact, ByVal dContact As Decimal) As Button
        ' First throws if no address button in the list has that ID, so a missing address fails
        ' the test here.
        Return frm.ucCustContact._CustomerContactList._Children.First(Function(c) c._ID = dContact)
    End Function

    ''' <summary>
    ''' A new counter order of this type, from the order list's New Order button.
    ''' </summary>
    Private Shared Sub NewOrder(ByVal s As BrabeLioSession, ByVal sType As String)
        s.Answer(Of frmSelectOrderType)(Sub(frm) ClickText(frm, sType))
        ' The answer for the type dialog is registered before the click that opens it.
        s.Main.btnNewOrder.PerformClick()
        Application.DoEvents()
        ' The customer panel must be showing, or every later step on it would act on a hidden
        ' control.
        Assert.True(s.Main.ucCustomerOrderControl.Visible)
    End Sub

    ''' <summary>
    ''' Types the text into the box as the keyboard does: focus, the text, a key up, then the box is
    ''' left (Validated).
    ''' </summary>
    Private Shared Sub TypeIn(ByVal txt As TextBox, ByVal sText As String)
        txt.Focus()
        ' The whole text is set at once, which raises one text change instead of one per key. An
        ' empty string simply empties the box.
        txt.Text = sText
        txt.SelectionStart = sText.Length
        ' The key up is raised with the End key, and Validated is raised as though focus had left
        ' the box.
        Raise(txt, "OnKeyUp", New KeyEventArgs(Keys.End))
        Raise(txt, "OnValidated", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Types the keys into the box one by one as the program receives them: each changes the text
    ''' (ControlChars.Back erases the last character) and raises its key up, with no timer tick
    ''' between them.
    ''' </summary>
    Private Shared Sub TypeKeys(ByVal txt As TextBox, ByVal sKeys As String)
        txt.Focus()
        For Each c As Char In sKeys
            ' A backspace keeps all but the last character and any other key is appended. A
            ' backspace on an empty box makes Substring throw.
            txt.Text = If(c = ControlChars.Back, txt.Text.Substring(0, txt.Text.Length - 1), txt.Text & c)
            txt.SelectionStart = txt.Text.Length
            ' Ordinary characters are reported with Keys.None and a backspace with Keys.Back, so
            ' only erasing is told apart by its key code.
            Raise(txt, "OnKeyUp", New KeyEventArgs(If(c = ControlChars.Back, Keys.Back, Keys.None)))
        Next
    End Sub

    ''' <summary>
    ''' Waits for the type-ahead list to show this line, then clicks it.
    ''' </summary>
    Private Shared Sub Pick(ByVal s As BrabeLioSession, ByVal lst As ListBox, ByVal sItem As String)
        WaitForItem(lst, sItem)
        ' The index is found by the line's text, so the same line is clicked wherever the search
        ' put it.
        lst.SelectedIndex = lst.Items.IndexOf(sItem)
        Raise(lst, "OnClick", EventArgs.Empty)
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Waits (up to 20 s) for the type-ahead list to show this line.
    ''' </summary>
    Private Shared Sub WaitForItem(ByVal lst As ListBox, ByVal sItem As String)
        Dim sw As Stopwatch = Stopwatch.StartNew()
        ' Messages are pumped every 50 ms so the list's timer can tick and fill the list, for up
        ' to 20 s.
        Do Until lst.Items.Contains(sItem) OrElse sw.Elapsed.TotalSeconds > 20
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
        ' After a timeout the assertion fails and reports the list's actual lines.
        Assert.Contains(sItem, lst.Items.Cast(Of String)())
    End Sub

    Private Shared Sub Raise(ByVal ctrl As Control, ByVal sMethod As String, ByVal e As EventArgs)
        ' Control's protected On methods are called through reflection. The call dispatches
        ' virtually, so the control's own handling runs and its event handlers fire as though the
        ' event were real.
        GetType(Control).GetMethod(sMethod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctrl, New Object() {e})
    End Sub

    ''' <summary>
    ''' Clicks the button of a dialog that shows this text.
    ''' </summary>
    Private Shared Sub ClickText(ByVal frm As Control, ByVal sText As String)
        ' CType throws if the control found is not a Button. If no control has the text,
        ' PerformClick is called on Nothing.
        CType(FindText(frm, sText), Button).PerformClick()
    End Sub

    Private Shared Function FindText(ByVal parent As Control, ByVal sText As String) As Control
        ' Depth first in the order of each Controls collection, so the first match in that order
        ' wins and the parent itself is never compared.
        For Each c As Control In parent.Controls
            If c.Text = sText Then Return c
            Dim found As Control = FindText(c, sText)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

#End Region

End Class
