' Builds the list of print lines for one order's kitchen ticket, reading the order's
' purchased-item controls and the main window's customer control. A header block comes first:
' order type, order number, accept time, customer and table. Next come the items, in list order or
' sorted by print order. Each item's block is laid out by one of six numbered formats chosen by a
' global setting. A fixed trailer ends the list. Option Compare Text makes the `=` and `<>` string
' comparisons in this file case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Math
Imports System.Web.Services.Description
Imports XInput
Imports System.Collections.Generic
Imports BrabeLio.mainModule
Imports BrabeLio.ucItemPurchased

Partial Public Class ucOneOrder
    Inherits UserControl

    ''' <summary>
    ''' Returns the ticket as clsPrintLine objects in print order, or Nothing if any step throws.
    ''' Globals control the layout: g_iPrintOutFormat, g_iCharactersPerPrintingLine,
    ''' g_bSortByFoodGroup, g_bQntyBeforeNameInReceipt, g_bAutoGroupItemPurchased and
    ''' g_bReprintTheOldFood. Each item supplies its rows through _Data._DataSet tables tOrderLine,
    ''' tOLFoodLine and tOLTopping.
    ''' </summary>
    Public Function _GetOrderWithDetailsPrintLines() As List(Of clsPrintLine)

        ' Every statement sits inside this Try, so a missing table or column, or a failed
        ' Substring, abandons the whole ticket and the method returns Nothing.
        Try

            Dim oPrintLineList As New List(Of clsPrintLine)
            Dim sOrderTypeDescription As String = ""
            Dim oItemPurchased As ucItemPurchased
            Dim iCounter As Integer
            Dim sLine As String
            Dim sFoodGroup As String
            Dim sFoodDescr As String
            Dim oFoodLine As DataRow
            ' Holds the items in the order their blocks will be printed; it is filled by the
            ' sorting or copying step below and then walked once.
            Dim oShoppingCartPrintKOT As New List(Of ucItemPurchased)
            Dim dFoodGroupID As Decimal
            Dim sFoodPosition As String
            Dim sVariaiton As String
            ' In sorted mode this holds the IDs already picked, wrapped in commas, such as
            ' ",11,12,", so membership can be tested with IndexOf.
            Dim sSeperator As String
            Dim dtAcceptT As DateTime
            Dim sBorderLine As String
            ' The border is one dash per printable character, e.g. a width of 32 gives 32 dashes;
            ' a width of zero or less leaves it empty.
            sBorderLine = ""
            For iCounter = 1 To g_iCharactersPerPrintingLine
                sBorderLine = sBorderLine & "-"
            Next

            ' An order that has no accept time yet is stamped with the current local time, so the
            ' ticket always shows a time.
            If Me._dtAcceptTime.HasValue = False Then
                dtAcceptT = Now
            Else
                dtAcceptT = Me._dtAcceptTime.Value
            End If
            ' The three leading blank lines are the same empty entries the trailer uses, giving
            ' space before the title.
            oPrintLineList.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            oPrintLineList.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            oPrintLineList.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))

            ' The order type comes from the parent of the item list, wrapped in asterisks, and its
            ' second argument is 1, the same value the ORDER title uses.
            oPrintLineList.Add(New clsPrintLine("** " & g_GetFieldText(Me._ItemPurchasedList._Parent._OrderTypeDescription) & " **", 1, True, False, 14, 2, 0))
            oPrintLineList.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            ' The order number line is added only when g_appfile is False. The "####0" format
            ' prints it without padding or separators, e.g. 7 gives "7" and 12345 gives "12345".
            If g_appfile = False Then
                oPrintLineList.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 11, "Order No") & ": " & Me._OrderNo.ToString("####0"), 0, True, False, 14, 2, 0))
            End If
            ' Format 5 prints a two-digit year and passes True as the third argument; every other
            ' format prints a four-digit year with False.
            If g_iPrintOutFormat = 5 Then
                oPrintLineList.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 16, "Time") & ": " & DateTime.Parse(dtAcceptT).ToString("dd/MM/yy HH:mm"), 0, True, False, 12, 2, 0))
            Else
                oPrintLineList.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 16, "Time") & ": " & DateTime.Parse(dtAcceptT).ToString("dd/MM/yyyy HH:mm"), 0, False, False, 12, 2, 0))
            End If
            ' The customer counts as new when the customer control reports fewer than one previous
            ' order; the count itself is printed on the next line in both cases.
            If g_MessageProcessor._MainWindow.ucCustomerOrderControl._OrderCount < 1 Then
                oPrintLineList.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 24, "** New Customer **"), 0, False, False, 12, 2, 0))
            End If
            oPrintLineList.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 25, "ORDERS :") & g_MessageProcessor._MainWindow.ucCustomerOrderControl._OrderCount.ToString, 0, False, False, 12, 2, 0))
            ' The customer description is taken from the main window's customer control, not from
            ' this order, so it reflects whichever customer that control currently shows.
            oPrintLineList.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 18, "Customer") & ": " & g_MessageProcessor._MainWindow.ucCustomerOrderControl._Descr, 0, False, False, 12, 2, 0))
            oPrintLineList.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            ' The table line needs both a positive table ID and a non-empty table description; if
            ' either is missing, no table line appears.
            If g_MessageProcessor._MainWindow.ucCustomerOrderControl._TableID > 0 AndAlso g_MessageProcessor._MainWindow.ucCustomerOrderControl._TableDescr.Length > 0 Then
                oPrintLineList.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 26, "TABLE ") & ": " & g_MessageProcessor._MainWindow.ucCustomerOrderControl._TableDescr, 0, True, False, 12, 2, 0))
            End If
            ' The ORDER heading and the dashed border below it close the header and open the item
            ' section.
            oPrintLineList.Add(New clsPrintLine(g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 19, "ORDER"), 1, False, False, 12, 2, 0))
            oPrintLineList.Add(New clsPrintLine(sBorderLine, 0, False, False, 8, -4, 0))
            ' When sorting is on, this is a selection sort: each pass scans all children and takes
            ' the one with the smallest _dPrintOrder not yet picked, so n passes yield n items.
            ' Example: IDs 10, 11, 12 with print orders 3, 1, 2 are picked as 11, then 12, then
            ' 10.
            If g_bSortByFoodGroup = True Then
                sSeperator = ","
                Dim iID As Decimal
                Dim oPrint As ucItemPurchased
                Dim k As Integer
                Dim dFoodGroupMaxOrder As Decimal = 99999


                For k = 0 To Me._ItemPurchasedList._Children.Count - 1
                    oPrint = Nothing
                    ' The running minimum is reset for each pass so that the pass finds the
                    ' smallest remaining print order rather than continuing from the previous
                    ' pick.
                    dFoodGroupMaxOrder = 99999
                    For Each oItemPurchased In Me._ItemPurchasedList._Children
                        iID = oItemPurchased._ID.ToString
                        ' The strict `>` means that on equal print orders the earlier child in
                        ' list order wins. A separator length of 1 means nothing has been picked
                        ' yet, so the ID check is skipped. Wrapping the ID in commas keeps ID 1
                        ' from matching inside ",11,".
                        If dFoodGroupMaxOrder > oItemPurchased._dPrintOrder AndAlso (sSeperator.Length = 1 OrElse sSeperator.IndexOf("," & iID & ",") < 0) Then
                            oPrint = oItemPurchased
                            dFoodGroupMaxOrder = oItemPurchased._dPrintOrder
                        End If
                    Next
                    ' A pass that finds no candidate adds nothing, so the sorted list can be
                    ' shorter than the child list.
                    If oPrint IsNot Nothing Then
                        oShoppingCartPrintKOT.Add(oPrint)
                        ' Appending the ID plus a trailing comma keeps the ",id," pattern intact
                        ' for the next pass's IndexOf test.
                        sSeperator = sSeperator & oPrint._ID & ","
                    End If
                Next
            Else
                ' Without sorting, the items keep the order of the child collection.
                For Each oItemPurchased In Me._ItemPurchasedList._Children
                    oShoppingCartPrintKOT.Add(oItemPurchased)
                Next
            End If
            ' Each item adds at most one block; the format branches below differ in layout, but
            ' each one appends header, food, modifier, note and border lines in that order.
            For Each oItemPurchased In oShoppingCartPrintKOT
                sFoodGroup = ""
                ' An item is printed when auto-grouping is off or skipped for this list, or when
                ' the item does not belong to a group. When auto-grouping is active, items inside
                ' a group are left out here.
                If Not (g_bAutoGroupItemPurchased AndAlso Me._ItemPurchasedList._bSkipAutoGroup = False) OrElse oItemPurchased._DoesExistInAGroup = False Then
                    ' Format 0 puts the group description and quantity on one line and the food
                    ' name with its variation on the next, and passes False as the third argument
                    ' for modifier, note and border lines.
                    If g_iPrintOutFormat = 0 Then
                        ' An item whose tOrderLine table has no rows produces no lines at all, not
                        ' even a border.
                        If oItemPurchased._Data._DataSet.Tables("tOrderLine").Rows.Count > 0 Then
                            ' Only the first tOrderLine row is read; the group and food
                            ' descriptions both come from it.
                            sFoodGroup = g_GetFieldText(oItemPurchased._Data._DataSet.Tables("tOrderLine").Rows(0)("FoodGroupDescr")).Trim
                            If sFoodGroup.Length > 0 Then
                                ' The description is cut to the line width before the quantity tag
                                ' is added, so a tagged line can be longer than the width.
                                ' Example: width 32 and a 40-character group give 32 characters
                                ' plus " [X2]", 37 in all.
                                If sFoodGroup.Length > g_iCharactersPerPrintingLine Then
                                    sFoodGroup = sFoodGroup.Substring(0, g_iCharactersPerPrintingLine)
                                End If
                                ' The tag goes before or after the name depending on the setting.
                                ' A group shows _iGroupQuantity and a multi-quantity item shows
                                ' _dQuantity, both formatted with no decimals; a single item gets
                                ' no tag in this format.
                                If g_bQntyBeforeNameInReceipt Then
                                    If oItemPurchased._IsGroup Then
                                        sFoodGroup = "[X" & oItemPurchased._iGroupQuantity.ToString("0") & "] " & sFoodGroup
                                    ElseIf oItemPurchased._IsMultiQty Then
                                        sFoodGroup = "[X" & oItemPurchased._dQuantity.ToString("0") & "] " & sFoodGroup
                                    End If
                                Else
                                    If oItemPurchased._IsGroup Then
                                        sFoodGroup = sFoodGroup & " [X" & oItemPurchased._iGroupQuantity.ToString("0") & "]"
                                    ElseIf oItemPurchased._IsMultiQty Then
                                        sFoodGroup = sFoodGroup & " [X" & oItemPurchased._dQuantity.ToString("0") & "]"
                                    End If
                                End If
                                ' The group line is added only when the group description is not
                                ' empty; the food line below is added independently.
                                oPrintLineList.Add(New clsPrintLine(sFoodGroup, 0, True, False, 10, -2, 0))
                            End If
                            ' The food name is read even when the group description is empty, so
                            ' an item can print a food line without a group line above it.
                            sFoodPosition = g_GetFieldText(oItemPurchased._Data._DataSet.Tables("tOrderLine").Rows(0)("FoodDescr")).Trim

                            ' The variation is appended to the food name in parentheses, e.g.
                            ' "Pizza" with "Large" becomes " +Pizza (Large)".
                            sVariaiton = oItemPurchased._VariationDescr
                            If sVariaiton.Length > 0 Then
                                ' A leading digit followed by a dot is stripped as a numbering
                                ' prefix, so "2. Large" becomes "Large".
                                If IsNumeric(sVariaiton(0)) AndAlso sVariaiton(1) = "." Then
                                    sVariaiton = sVariaiton.Substring(2).Trim
                                End If
                                sFoodPosition = sFoodPosition & " (" & sVariaiton & ")"
                            End If

                            If sFoodPosition.Length > 0 Then
                                ' The food line passes the item's _hasKitchenQueueRecords as the
                                ' fourth argument; it is the only line in the block that does.
                                oPrintLineList.Add(New clsPrintLine(" +" & sFoodPosition, 0, True, oItemPurchased._hasKitchenQueueRecords, 10, -2, 0))
                            End If

                            ' Each ingredient row marked as not included prints a WITHOUT line
                            ' with its material description.
                            For Each oFoodLine In oItemPurchased._Data._DataSet.Tables("tOLFoodLine").Rows
                                If g_GetFieldBoolean(oFoodLine("bInclude")) = False Then
                                    oPrintLineList.Add(New clsPrintLine(" -- " & g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 12, "WITHOUT") & " " & g_GetFieldText(oFoodLine("MaterialDescr")), 0, False, False, 10, -2, 0))
                                End If
                            Next
                            ' A row whose material differs from its original material is a
                            ' substitution. It prints two lines, WITHOUT the original and ADD the
                            ' replacement, in that order.
                            For Each oFoodLine In oItemPurchased._Data._DataSet.Tables("tOLFoodLine").Rows
                                If g_GetFieldDecimal(oFoodLine("OriginalMaterialID")) <> g_GetFieldDecimal(oFoodLine("MaterialID")) Then
                                    oPrintLineList.Add(New clsPrintLine(" -- " & g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 12, "WITHOUT") & " " & g_GetFieldText(oFoodLine("OrigMaterialDescr")), 0, False, False, 10, -2, 0))
                                    oPrintLineList.Add(New clsPrintLine(" ++ " & g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 13, "ADD") & " " & g_GetFieldText(oFoodLine("MaterialDescr")), 0, False, False, 10, -2, 0))
                                End If
                            Next
                            ' Toppings print as ADD lines for a single-part item. When the item
                            ' has more than one part, each topping is labelled with its own iPart
                            ' number instead, e.g. "Part2 Olives".
                            For Each oFoodLine In oItemPurchased._Data._DataSet.Tables("tOLTopping").Rows
                                If oItemPurchased._iPartNo > 1 Then
                                    oPrintLineList.Add(New clsPrintLine(" ++ " & g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 20, "Part") & g_GetFieldInteger(oFoodLine("iPart")) & " " & g_GetFieldText(oFoodLine("MaterialDescr")), 0, False, False, 10, -2, 0))
                                Else
                                    oPrintLineList.Add(New clsPrintLine(" ++ " & g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 13, "ADD") & " " & g_GetFieldText(oFoodLine("MaterialDescr")), 0, False, False, 10, -2, 0))
                                End If
                            Next

                            ' Note layout depends on the trimmed length L. L = 0 prints nothing. L
                            ' of 1–28 prints one line at 11, 29–31 one line at 10, and 32–34 one
                            ' line at 9. From 35 up, the note is split over two lines.
                            If oItemPurchased._sNote.Trim.Length > 0 Then
                                If oItemPurchased._sNote.Trim.Length > 28 Then
                                    If oItemPurchased._sNote.Trim.Length > 31 Then
                                        If oItemPurchased._sNote.Trim.Length < 35 Then
                                            oPrintLineList.Add(New clsPrintLine(" """ & oItemPurchased._sNote.Trim() & """", 0, False, False, 9, -2, 0))
                                        Else
                                            Dim sNoteText As String = oItemPurchased._sNote
                                            Dim iNextSpace As Integer
                                            ' LastIndexOf searches backwards from index 30 for a
                                            ' space, so the first line holds at most 30 characters
                                            ' before the hyphen.
                                            iNextSpace = sNoteText.LastIndexOf(" ", 30)
                                            ' A space after index 20 is used as the break.
                                            ' Example: a 40-character note with its last space
                                            ' before index 30 at index 25 prints 25 characters
                                            ' plus "-", then the rest trimmed with a closing
                                            ' quote.
                                            If iNextSpace > 20 Then
                                                oPrintLineList.Add(New clsPrintLine(" """ & oItemPurchased._sNote.Trim.Substring(0, iNextSpace) & "-", 0, False, False, 10, -2, 0))
                                                oPrintLineList.Add(New clsPrintLine("   -" & oItemPurchased._sNote.Trim.Substring(iNextSpace).Trim & """", 0, False, False, 10, -2, 0))
                                            Else
                                                ' With no usable space, the note is cut at a fixed
                                                ' 27 characters, e.g. a 40-character note without
                                                ' spaces splits into 27 and 13.
                                                oPrintLineList.Add(New clsPrintLine(" """ & oItemPurchased._sNote.Trim.Substring(0, 27) & "-", 0, False, False, 11, -2, 0))
                                                oPrintLineList.Add(New clsPrintLine("   -" & oItemPurchased._sNote.Trim.Substring(27) & """", 0, False, False, 11, -2, 0))
                                            End If
                                        End If
                                    Else
                                        oPrintLineList.Add(New clsPrintLine(" """ & oItemPurchased._sNote.Trim() & """", 0, False, False, 10, -2, 0))
                                    End If
                                Else
                                    oPrintLineList.Add(New clsPrintLine(" """ & oItemPurchased._sNote.Trim() & """", 0, False, False, 11, -2, 0))
                                End If
                            End If
                            ' Each item block in this format ends with a border whose third
                            ' argument is False.
                            oPrintLineList.Add(New clsPrintLine(sBorderLine, 0, False, False, 8, 2, 0))
                        End If

                    ElseIf g_iPrintOutFormat = 1 Then
                        ' Format 1 has the same layout as format 0, except that the modifier lines
                        ' and the closing border pass True as the third argument; note lines still
                        ' pass False.
                        If oItemPurchased._Data._DataSet.Tables("tOrderLine").Rows.Count > 0 Then
                            sFoodGroup = g_GetFieldText(oItemPurchased._Data._DataSet.Tables("tOrderLine").Rows(0)("FoodGroupDescr")).Trim
                            If sFoodGroup.Length > 0 Then
                                If sFoodGroup.Length > g_iCharactersPerPrintingLine Then
                                    sFoodGroup = sFoodGroup.Substring(0, g_iCharactersPerPrintingLine)
                                End If
                                If g_bQntyBeforeNameInReceipt Then
                                    If oItemPurchased._IsGroup Then
                                        sFoodGroup = "[X" & oItemPurchased._iGroupQuantity.ToString("0") & "] " & sFoodGroup
                                    ElseIf oItemPurchased._IsMultiQty Then
                                        sFoodGroup = "[X" & oItemPurchased._dQuantity.ToString("0") & "] " & sFoodGroup
                                    End If
                                Else
                                    If oItemPurchased._IsGroup Then
                                        sFoodGroup = sFoodGroup & " [X" & oItemPurchased._iGroupQuantity.ToString("0") & "]"
                                    ElseIf oItemPurchased._IsMultiQty Then
                                        sFoodGroup = sFoodGroup & " [X" & oItemPurchased._dQuantity.ToString("0") & "]"
                                    End If
                                End If
                                ' The group header line, as in format 0, passes True as the third
                                ' argument and 10 as the fifth.
                                oPrintLineList.Add(New clsPrintLine(sFoodGroup, 0, True, False, 10, -2, 0))
                            End If

                            sFoodPosition = g_GetFieldText(oItemPurchased._Data._DataSet.Tables("tOrderLine").Rows(0)("FoodDescr")).Trim

                            sVariaiton = oItemPurchased._VariationDescr
                            If sVariaiton.Length > 0 Then
                                If IsNumeric(sVariaiton(0)) AndAlso sVariaiton(1) = "." Then
                                    sVariaiton = sVariaiton.Substring(2).Trim
                                End If
                                sFoodPosition = sFoodPosition & " (" & sVariaiton & ")"
                            End If

                            If sFoodPosition.Length > 0 Then
                                ' The food line here also carries the kitchen-queue flag as the
                                ' fourth argument.
                                oPrintLineList.Add(New clsPrintLine(" +" & sFoodPosition, 0, True, oItemPurchased._hasKitchenQueueRecords, 10, -2, 0))
                            End If
                            For Each oFoodLine In oItemPurchased._Data._DataSet.Tables("tOLFoodLine").Rows
                                If g_GetFieldBoolean(oFoodLine("bInclude")) = False Then
                                    ' Unlike format 0, excluded ingredients, substitutions and
                                    ' toppings all pass True as the third argument in this format.
                                    oPrintLineList.Add(New clsPrintLine(" -- " & g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 12, "WITHOUT") & " " & g_GetFieldText(oFoodLine("MaterialDescr")), 0, True, False, 10, -2, 0))
                                End If
                            Next
                            For Each oFoodLine In oItemPurchased._Data._DataSet.Tables("tOLFoodLine").Rows
                                If g_GetFieldDecimal(oFoodLine("OriginalMaterialID")) <> g_GetFieldDecimal(oFoodLine("MaterialID")) Then
                                    oPrintLineList.Add(New clsPrintLine(" -- " & g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 12, "WITHOUT") & " " & g_GetFieldText(oFoodLine("OrigMaterialDescr")), 0, True, False, 10, -2, 0))
                                    oPrintLineList.Add(New clsPrintLine(" ++ " & g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 13, "ADD") & " " & g_GetFieldText(oFoodLine("MaterialDescr")), 0, True, False, 10, -2, 0))
                                End If
                            Next
                            For Each oFoodLine In oItemPurchased._Data._DataSet.Tables("tOLTopping").Rows
                                If oItemPurchased._iPartNo > 1 Then
                                    oPrintLineList.Add(New clsPrintLine(" ++ " & g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 20, "Part") & g_GetFieldInteger(oFoodLine("iPart")) & " " & g_GetFieldText(oFoodLine("MaterialDescr")), 0, True, False, 10, -2, 0))
                                Else
                                    oPrintLineList.Add(New clsPrintLine(" ++ " & g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 13, "ADD") & " " & g_GetFieldText(oFoodLine("MaterialDescr")), 0, True, False, 10, -2, 0))
                                End If
                            Next
                            ' The note branches repeat the thresholds of format 0 (28, 31, 35)
                            ' with the same sizes 11, 10 and 9, and the split at a space after
                            ' index 20 or at 27 characters.
                            If oItemPurchased._sNote.Trim.Length > 0 Then
                                If oItemPurchased._sNote.Trim.Length > 28 Then
                                    If oItemPurchased._sNote.Trim.Length > 31 Then
                                        If oItemPurchased._sNote.Trim.Length < 35 Then
                                            oPrintLineList.Add(New clsPrintLine(" """ & oItemPurchased._sNote.Trim() & """", 0, False, False, 9, -2, 0))
                                        Else
                                            Dim sNoteText As String = oItemPurchased._sNote
                                            Dim iNextSpace As Integer
                                            iNextSpace = sNoteText.LastIndexOf(" ", 30)
                                            If iNextSpace > 20 Then
                                                oPrintLineList.Add(New clsPrintLine(" """ & oItemPurchased._sNote.Trim.Substring(0, iNextSpace) & "-", 0, False, False, 10, -2, 0))
                                                oPrintLineList.Add(New clsPrintLine("   -" & oItemPurchased._sNote.Trim.Substring(iNextSpace).Trim & """", 0, False, False, 10, -2, 0))
                                            Else
                                                oPrintLineList.Add(New clsPrintLine(" """ & oItemPurchased._sNote.Trim.Substring(0, 27) & "-", 0, False, False, 11, -2, 0))
                                                oPrintLineList.Add(New clsPrintLine("   -" & oItemPurchased._sNote.Trim.Substring(27) & """", 0, False, False, 11, -2, 0))
                                            End If
                                        End If
                                    Else
                                        oPrintLineList.Add(New clsPrintLine(" """ & oItemPurchased._sNote.Trim() & """", 0, False, False, 10, -2, 0))
                                    End If
                                Else
                                    oPrintLineList.Add(New clsPrintLine(" """ & oItemPurchased._sNote.Trim() & """", 0, False, False, 11, -2, 0))
                                End If

                            End If
                            ' The closing border here passes True, where format 0 passes False.
                            oPrintLineList.Add(New clsPrintLine(sBorderLine, 0, True, False, 8, 2, 0))
                        End If
                    ElseIf g_iPrintOutFormat = 2 Then
                        ' Format 2 prints no separate group line. The quantity tag goes on the
                        ' food line, the group description is appended after the food, modifier
                        ' prefixes are shorter, and most lines use 11.
                        If oItemPurchased._Data._DataSet.Tables("tOrderLine").Rows.Count > 0 Then
                            Dim sFoodSubGroup As String = ""
                            ' The group description is still cut to the line width, but here it
                            ' only becomes a suffix of the food line.
                            sFoodSubGroup = g_GetFieldText(oItemPurchased._Data._DataSet.Tables("tOrderLine").Rows(0)("FoodGroupDescr")).Trim
                            If sFoodSubGroup.Length > 0 Then
                                If sFoodSubGroup.Length > g_iCharactersPerPrintingLine Then
                                    sFoodSubGroup = sFoodSubGroup.Substring(0, g_iCharactersPerPrintingLine)
                                End If
                            End If
                            ' The food name takes its variation in parentheses before the quantity
                            ' tag is applied, so the tag wraps the whole name.
                            sFoodPosition = g_GetFieldText(oItemPurchased._Data._DataSet.Tables("tOrderLine").Rows(0)("FoodDescr")).Trim

                            sVariaiton = oItemPurchased._VariationDescr
                            If sVariaiton.Length > 0 Then
                                If IsNumeric(sVariaiton(0)) AndAlso sVariaiton(1) = "." Then
                                    sVariaiton = sVariaiton.Substring(2).Trim
                                End If
                                sFoodPosition = sFoodPosition & " (" & sVariaiton & ")"
                            End If

                            If sFoodPosition.Length > 0 Then
                                ' With quantity first, the tag leads the food name, e.g. "[X2]
                                ' Pizza (Large)"; a single non-group item gets no tag.
                                If g_bQntyBeforeNameInReceipt Then
                                    If oItemPurchased._IsGroup Then
                                        sFoodPosition = "[X" & oItemPurchased._iGroupQuantity.ToString("0") & "] " & sFoodPosition
                                    ElseIf oItemPurchased._IsMultiQty Then
                                        sFoodPosition = "[X" & oItemPurchased._dQuantity.ToString("0") & "] " & sFoodPosition
                                    End If
                                Else
                                    If oItemPurchased._IsGroup Then
                                        sFoodPosition = "[X" & oItemPurchased._iGroupQuantity.ToString("0") & "]" & sFoodPosition
                                    ElseIf oItemPurchased._IsMultiQty Then
                                        sFoodPosition = sFoodPosition & " [X" & oItemPurchased._dQuantity.ToString("0") & "]"
                                    End If
                                End If

                                ' The food line joins the tagged food name and the group
                                ' description with one space; if the food name is empty, the block
                                ' has no food line at all.
                                oPrintLineList.Add(New clsPrintLine(sFoodPosition & " " & sFoodSubGroup, 0, True, oItemPurchased._hasKitchenQueueRecords, 11, -2, 0))
                            End If
                            For Each oFoodLine In oItemPurchased._Data._DataSet.Tables("tOLFoodLine").Rows
                                If g_GetFieldBoolean(oFoodLine("bInclude")) = False Then
                                    ' Modifier lines in this format use " -" and " +" instead of
                                    ' the " -- " and " ++ " used by the other formats.
                                    oPrintLineList.Add(New clsPrintLine(" -" & g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 12, "WITHOUT") & " " & g_GetFieldText(oFoodLine("MaterialDescr")), 0, True, False, 11, -2, 0))
                                End If
                            Next
                            ' Substitutions still print WITHOUT the original first and ADD the
                            ' replacement second, using the short prefixes.
                            For Each oFoodLine In oItemPurchased._Data._DataSet.Tables("tOLFoodLine").Rows
                                If g_GetFieldDecimal(oFoodLine("OriginalMaterialID")) <> g_GetFieldDecimal(oFoodLine("MaterialID")) Then
                                    oPrintLineList.Add(New clsPrintLine(" -" & g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 12, "WITHOUT") & " " & g_GetFieldText(oFoodLine("OrigMaterialDescr")), 0, True, False, 11, -2, 0))
                                    oPrintLineList.Add(New clsPrintLine(" +" & g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 13, "ADD") & " " & g_GetFieldText(oFoodLine("MaterialDescr")), 0, True, False, 11, -2, 0))
                                End If
                            Next
                            For Each oFoodLine In oItemPurchased._Data._DataSet.Tables("tOLTopping").Rows
                                If oItemPurchased._iPartNo > 1 Then
                                    ' Multi-part toppings are labelled with the HALF text and the
                                    ' part number between asterisks, e.g. "**HALF1* Olives", where
                                    ' the other formats use a " ++ Part" prefix.
                                    oPrintLineList.Add(New clsPrintLine("**" & g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 14, "HALF") & g_GetFieldInteger(oFoodLine("iPart")) & "* " & g_GetFieldText(oFoodLine("MaterialDescr")), 0, True, False, 11, -2, 0))
                                Else
                                    oPrintLineList.Add(New clsPrintLine(" +" & g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 13, "ADD") & " " & g_GetFieldText(oFoodLine("MaterialDescr")), 0, True, False, 11, -2, 0))
                                End If
                            Next
                            ' Notes use the same length thresholds and split rule as format 0,
                            ' with the same sizes.
                            If oItemPurchased._sNote.Trim.Length > 0 Then
                                If oItemPurchased._sNote.Trim.Length > 28 Then
                                    If oItemPurchased._sNote.Trim.Length > 31 Then
                                        If oItemPurchased._sNote.Trim.Length < 35 Then
                                            oPrintLineList.Add(New clsPrintLine(" """ & oItemPurchased._sNote.Trim() & """", 0, False, False, 9, -2, 0))
                                        Else
                                            Dim sNoteText As String = oItemPurchased._sNote
                                            Dim iNextSpace As Integer
                                            iNextSpace = sNoteText.LastIndexOf(" ", 30)
                                            If iNextSpace > 20 Then
                                                oPrintLineList.Add(New clsPrintLine(" """ & oItemPurchased._sNote.Trim.Substring(0, iNextSpace) & "-", 0, False, False, 10, -2, 0))
                                                oPrintLineList.Add(New clsPrintLine("   -" & oItemPurchased._sNote.Trim.Substring(iNextSpace).Trim & """", 0, False, False, 10, -2, 0))
                                            Else
                                                oPrintLineList.Add(New clsPrintLine(" """ & oItemPurchased._sNote.Trim.Substring(0, 27) & "-", 0, False, False, 11, -2, 0))
                                                oPrintLineList.Add(New clsPrintLine("   -" & oItemPurchased._sNote.Trim.Substring(27) & """", 0, False, False, 11, -2, 0))
                                            End If
                                        End If
                                    Else
                                        oPrintLineList.Add(New clsPrintLine(" """ & oItemPurchased._sNote.Trim() & """", 0, False, False, 10, -2, 0))
                                    End If
                                Else
                                    oPrintLineList.Add(New clsPrintLine(" """ & oItemPurchased._sNote.Trim() & """", 0, False, False, 11, -2, 0))
                                End If
                            End If
                            ' The closing border passes True, as in format 1.
                            oPrintLineList.Add(New clsPrintLine(sBorderLine, 0, True, False, 8, 2, 0))
                        End If
                    ElseIf g_iPrintOutFormat = 3 Then
                        ' Format 3 has the same group line as format 0 and passes True on modifier
                        ' lines. The variation is printed on its own line under the food name
                        ' instead of being appended to it.
                        If oItemPurchased._Data._DataSet.Tables("tOrderLine").Rows.Count > 0 Then

                            sFoodGroup = g_GetFieldText(oItemPurchased._Data._DataSet.Tables("tOrderLine").Rows(0)("FoodGroupDescr")).Trim
                            If sFoodGroup.Length > 0 Then
                                If sFoodGroup.Length > g_iCharactersPerPrintingLine Then
                                    sFoodGroup = sFoodGroup.Substring(0, g_iCharactersPerPrintingLine)
                                End If
                                ' The quantity tag follows the same rule as format 0: no tag for a
                                ' single non-group item.
                                If g_bQntyBeforeNameInReceipt Then
                                    If oItemPurchased._IsGroup Then
                                        sFoodGroup = "[X" & oItemPurchased._iGroupQuantity.ToString("0") & "] " & sFoodGroup
                                    ElseIf oItemPurchased._IsMultiQty Then
                                        sFoodGroup = "[X" & oItemPurchased._dQuantity.ToString("0") & "] " & sFoodGroup
                                    End If
                                Else
                                    If oItemPurchased._IsGroup Then
                                        sFoodGroup = sFoodGroup & " [X" & oItemPurchased._iGroupQuantity.ToString("0") & "]"
                                    ElseIf oItemPurchased._IsMultiQty Then
                                        sFoodGroup = sFoodGroup & " [X" & oItemPurchased._dQuantity.ToString("0") & "]"
                                    End If
                                End If
                                oPrintLineList.Add(New clsPrintLine(sFoodGroup, 0, True, False, 10, -2, 0))
                            End If
                            sFoodPosition = g_GetFieldText(oItemPurchased._Data._DataSet.Tables("tOrderLine").Rows(0)("FoodDescr")).Trim
                            ' The food line holds only the food name here; the variation follows
                            ' on a separate line.
                            If sFoodPosition.Length > 0 Then
                                oPrintLineList.Add(New clsPrintLine(" +" & sFoodPosition, 0, True, oItemPurchased._hasKitchenQueueRecords, 10, -2, 0))
                            End If

                            ' The variation line is added only for a non-empty variation, after
                            ' any numbering prefix is stripped, e.g. "1. Spicy" prints "
                            ' ->(Spicy)".
                            sVariaiton = oItemPurchased._VariationDescr
                            If sVariaiton.Length > 0 Then
                                If IsNumeric(sVariaiton(0)) AndAlso sVariaiton(1) = "." Then
                                    sVariaiton = sVariaiton.Substring(2).Trim
                                End If
                                sLine = "(" & sVariaiton & ")"
                                If sLine.Length > 0 Then
                                    oPrintLineList.Add(New clsPrintLine("  ->" & sLine, 0, True, False, 10, -2, 0))
                                End If
                            End If
                            ' Excluded ingredients print as WITHOUT lines, each passing True as
                            ' the third argument.
                            For Each oFoodLine In oItemPurchased._Data._DataSet.Tables("tOLFoodLine").Rows
                                If g_GetFieldBoolean(oFoodLine("bInclude")) = False Then
                                    oPrintLineList.Add(New clsPrintLine(" -- " & g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 12, "WITHOUT") & " " & g_GetFieldText(oFoodLine("MaterialDescr")), 0, True, False, 10, -2, 0))
                                End If
                            Next
                            For Each oFoodLine In oItemPurchased._Data._DataSet.Tables("tOLFoodLine").Rows
                                If g_GetFieldDecimal(oFoodLine("OriginalMaterialID")) <> g_GetFieldDecimal(oFoodLine("MaterialID")) Then
                                    oPrintLineList.Add(New clsPrintLine(" -- " & g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 12, "WITHOUT") & " " & g_GetFieldText(oFoodLine("OrigMaterialDescr")), 0, True, False, 10, -2, 0))
                                    oPrintLineList.Add(New clsPrintLine(" ++ " & g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 13, "ADD") & " " & g_GetFieldText(oFoodLine("MaterialDescr")), 0, True, False, 10, -2, 0))
                                End If
                            Next
                            ' Toppings follow the same part rule as format 0, with True as the
                            ' third argument.
                            For Each oFoodLine In oItemPurchased._Data._DataSet.Tables("tOLTopping").Rows
                                If oItemPurchased._iPartNo > 1 Then
                                    oPrintLineList.Add(New clsPrintLine(" ++ " & g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 20, "Part") & g_GetFieldInteger(oFoodLine("iPart")) & " " & g_GetFieldText(oFoodLine("MaterialDescr")), 0, True, False, 10, -2, 0))
                                Else
                                    oPrintLineList.Add(New clsPrintLine(" ++ " & g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 13, "ADD") & " " & g_GetFieldText(oFoodLine("MaterialDescr")), 0, True, False, 10, -2, 0))
                                End If
                            Next
                            ' The note thresholds and split rule match format 0, and note lines
                            ' pass False as the third argument.
                            If oItemPurchased._sNote.Trim.Length > 0 Then
                                If oItemPurchased._sNote.Trim.Length > 28 Then
                                    If oItemPurchased._sNote.Trim.Length > 31 Then
                                        If oItemPurchased._sNote.Trim.Length < 35 Then
                                            oPrintLineList.Add(New clsPrintLine(" """ & oItemPurchased._sNote.Trim() & """", 0, False, False, 9, -2, 0))
                                        Else
                                            Dim sNoteText As String = oItemPurchased._sNote
                                            Dim iNextSpace As Integer
                                            iNextSpace = sNoteText.LastIndexOf(" ", 30)
                                            If iNextSpace > 20 Then
                                                oPrintLineList.Add(New clsPrintLine(" """ & oItemPurchased._sNote.Trim.Substring(0, iNextSpace) & "-", 0, False, False, 10, -2, 0))
                                                oPrintLineList.Add(New clsPrintLine("   -" & oItemPurchased._sNote.Trim.Substring(iNextSpace).Trim & """", 0, False, False, 10, -2, 0))
                                            Else
                                                oPrintLineList.Add(New clsPrintLine(" """ & oItemPurchased._sNote.Trim.Substring(0, 27) & "-", 0, False, False, 11, -2, 0))
                                                oPrintLineList.Add(New clsPrintLine("   -" & oItemPurchased._sNote.Trim.Substring(27) & """", 0, False, False, 11, -2, 0))
                                            End If
                                        End If
                                    Else
                                        oPrintLineList.Add(New clsPrintLine(" """ & oItemPurchased._sNote.Trim() & """", 0, False, False, 10, -2, 0))
                                    End If
                                Else
                                    oPrintLineList.Add(New clsPrintLine(" """ & oItemPurchased._sNote.Trim() & """", 0, False, False, 11, -2, 0))
                                End If
                            End If
                            ' The closing border passes True.
                            oPrintLineList.Add(New clsPrintLine(sBorderLine, 0, True, False, 8, 2, 0))
                        End If
                    ElseIf g_iPrintOutFormat = 4 Then
                        ' Format 4 is laid out like format 3. It adds a quantity tag even for
                        ' single items, writes the tag with spaces ("[ x2 ]") when placed after
                        ' the name, uses 11 for the group line, and passes True on note lines with
                        ' sizes one step smaller.
                        If oItemPurchased._Data._DataSet.Tables("tOrderLine").Rows.Count > 0 Then

                            sFoodGroup = g_GetFieldText(oItemPurchased._Data._DataSet.Tables("tOrderLine").Rows(0)("FoodGroupDescr")).Trim
                            If sFoodGroup.Length > 0 Then
                                If sFoodGroup.Length > g_iCharactersPerPrintingLine Then
                                    sFoodGroup = sFoodGroup.Substring(0, g_iCharactersPerPrintingLine)
                                End If
                                ' The quantity-first tag keeps the "[Xn] " style for groups and
                                ' multi-quantity items; a single item gets "[ x1 ] ".
                                If g_bQntyBeforeNameInReceipt Then
                                    If oItemPurchased._IsGroup Then
                                        sFoodGroup = "[X" & oItemPurchased._iGroupQuantity.ToString("0") & "] " & sFoodGroup
                                    ElseIf oItemPurchased._IsMultiQty Then
                                        sFoodGroup = "[X" & oItemPurchased._dQuantity.ToString("0") & "] " & sFoodGroup
                                    Else
                                        sFoodGroup = "[ x1 ] " & sFoodGroup
                                    End If
                                Else
                                    ' The trailing tag is spaced, e.g. "Pizzas [ x3 ]", and a
                                    ' single item gets " [ x1 ]", so every group line in this
                                    ' format shows a quantity.
                                    If oItemPurchased._IsGroup Then
                                        sFoodGroup = sFoodGroup & " [ x" & oItemPurchased._iGroupQuantity.ToString("0") & " ]"
                                    ElseIf oItemPurchased._IsMultiQty Then
                                        sFoodGroup = sFoodGroup & " [ x" & oItemPurchased._dQuantity.ToString("0") & " ]"
                                    Else
                                        sFoodGroup = sFoodGroup & " [ x1 ]"
                                    End If
                                End If
                                ' The group line passes 11 here, where formats 0, 1 and 3 pass 10.
                                oPrintLineList.Add(New clsPrintLine(sFoodGroup, 0, True, False, 11, -2, 0))
                            End If
                            sFoodPosition = g_GetFieldText(oItemPurchased._Data._DataSet.Tables("tOrderLine").Rows(0)("FoodDescr")).Trim
                            If sFoodPosition.Length > 0 Then
                                oPrintLineList.Add(New clsPrintLine(" +" & sFoodPosition, 0, True, oItemPurchased._hasKitchenQueueRecords, 10, -2, 0))
                            End If

                            ' The variation gets its own "  ->(...)" line, exactly as in format 3.
                            sVariaiton = oItemPurchased._VariationDescr
                            If sVariaiton.Length > 0 Then
                                If IsNumeric(sVariaiton(0)) AndAlso sVariaiton(1) = "." Then
                                    sVariaiton = sVariaiton.Substring(2).Trim
                                End If
                                sLine = "(" & sVariaiton & ")"
                                If sLine.Length > 0 Then
                                    oPrintLineList.Add(New clsPrintLine("  ->" & sLine, 0, True, False, 10, -2, 0))
                                End If
                            End If
                            ' The modifier loops are the same as in format 3: WITHOUT for excluded
                            ' ingredients, WITHOUT/ADD pairs for substitutions, then toppings.
                            For Each oFoodLine In oItemPurchased._Data._DataSet.Tables("tOLFoodLine").Rows
                                If g_GetFieldBoolean(oFoodLine("bInclude")) = False Then
                                    oPrintLineList.Add(New clsPrintLine(" -- " & g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 12, "WITHOUT") & " " & g_GetFieldText(oFoodLine("MaterialDescr")), 0, True, False, 10, -2, 0))
                                End If
                            Next
                            For Each oFoodLine In oItemPurchased._Data._DataSet.Tables("tOLFoodLine").Rows
                                If g_GetFieldDecimal(oFoodLine("OriginalMaterialID")) <> g_GetFieldDecimal(oFoodLine("MaterialID")) Then
                                    oPrintLineList.Add(New clsPrintLine(" -- " & g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 12, "WITHOUT") & " " & g_GetFieldText(oFoodLine("OrigMaterialDescr")), 0, True, False, 10, -2, 0))
                                    oPrintLineList.Add(New clsPrintLine(" ++ " & g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 13, "ADD") & " " & g_GetFieldText(oFoodLine("MaterialDescr")), 0, True, False, 10, -2, 0))
                                End If
                            Next
                            For Each oFoodLine In oItemPurchased._Data._DataSet.Tables("tOLTopping").Rows
                                If oItemPurchased._iPartNo > 1 Then
                                    oPrintLineList.Add(New clsPrintLine(" ++ " & g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 20, "Part") & g_GetFieldInteger(oFoodLine("iPart")) & " " & g_GetFieldText(oFoodLine("MaterialDescr")), 0, True, False, 10, -2, 0))
                                Else
                                    oPrintLineList.Add(New clsPrintLine(" ++ " & g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 13, "ADD") & " " & g_GetFieldText(oFoodLine("MaterialDescr")), 0, True, False, 10, -2, 0))
                                End If
                            Next
                            ' Note sizes are one step smaller than in formats 0–3: 10 up to 28
                            ' characters, 9 for 29–31 and 8 for 32–34. The split lines use 9, or
                            ' 10 for the fixed 27-character cut.
                            If oItemPurchased._sNote.Trim.Length > 0 Then
                                If oItemPurchased._sNote.Trim.Length > 28 Then
                                    If oItemPurchased._sNote.Trim.Length > 31 Then
                                        If oItemPurchased._sNote.Trim.Length < 35 Then
                                            oPrintLineList.Add(New clsPrintLine(" """ & oItemPurchased._sNote.Trim() & """", 0, True, False, 8, -2, 0))
                                        Else
                                            Dim sNoteText As String = oItemPurchased._sNote
                                            Dim iNextSpace As Integer
                                            ' The split rule is the same: the last space at or
                                            ' before index 30 is used when it lies after index 20.
                                            iNextSpace = sNoteText.LastIndexOf(" ", 30)
                                            If iNextSpace > 20 Then
                                                oPrintLineList.Add(New clsPrintLine(" """ & oItemPurchased._sNote.Trim.Substring(0, iNextSpace) & "-", 0, True, False, 9, -2, 0))
                                                oPrintLineList.Add(New clsPrintLine("   -" & oItemPurchased._sNote.Trim.Substring(iNextSpace).Trim & """", 0, True, False, 9, -2, 0))
                                            Else
                                                oPrintLineList.Add(New clsPrintLine(" """ & oItemPurchased._sNote.Trim.Substring(0, 27) & "-", 0, True, False, 10, -2, 0))
                                                oPrintLineList.Add(New clsPrintLine("   -" & oItemPurchased._sNote.Trim.Substring(27) & """", 0, True, False, 10, -2, 0))
                                            End If
                                        End If
                                    Else
                                        oPrintLineList.Add(New clsPrintLine(" """ & oItemPurchased._sNote.Trim() & """", 0, True, False, 9, -2, 0))
                                    End If
                                Else
                                    oPrintLineList.Add(New clsPrintLine(" """ & oItemPurchased._sNote.Trim() & """", 0, True, False, 10, -2, 0))
                                End If
                            End If
                            ' The closing border passes True.
                            oPrintLineList.Add(New clsPrintLine(sBorderLine, 0, True, False, 8, 2, 0))
                        End If
                    ElseIf g_iPrintOutFormat = 5 Then
                        ' Format 5 skips items that already have kitchen queue records unless
                        ' g_bReprintTheOldFood is set, so a repeat print can list only food not
                        ' yet sent. Example: with reprint off, an item whose
                        ' _hasKitchenQueueRecords is True prints no lines at all.
                        If oItemPurchased._Data._DataSet.Tables("tOrderLine").Rows.Count > 0 AndAlso (g_bReprintTheOldFood OrElse oItemPurchased._hasKitchenQueueRecords = False) Then
                            ' From here the block matches format 4: group line with an explicit
                            ' quantity tag, then food, variation, modifiers, note and border.
                            sFoodGroup = g_GetFieldText(oItemPurchased._Data._DataSet.Tables("tOrderLine").Rows(0)("FoodGroupDescr")).Trim
                            If sFoodGroup.Length > 0 Then
                                If sFoodGroup.Length > g_iCharactersPerPrintingLine Then
                                    sFoodGroup = sFoodGroup.Substring(0, g_iCharactersPerPrintingLine)
                                End If
                                ' The quantity tags follow format 4, including "[ x1 ]" for single
                                ' items.
                                If g_bQntyBeforeNameInReceipt Then
                                    If oItemPurchased._IsGroup Then
                                        sFoodGroup = "[X" & oItemPurchased._iGroupQuantity.ToString("0") & "] " & sFoodGroup
                                    ElseIf oItemPurchased._IsMultiQty Then
                                        sFoodGroup = "[X" & oItemPurchased._dQuantity.ToString("0") & "] " & sFoodGroup
                                    Else
                                        sFoodGroup = "[ x1 ] " & sFoodGroup
                                    End If
                                Else
                                    If oItemPurchased._IsGroup Then
                                        sFoodGroup = sFoodGroup & " [ x" & oItemPurchased._iGroupQuantity.ToString("0") & " ]"
                                    ElseIf oItemPurchased._IsMultiQty Then
                                        sFoodGroup = sFoodGroup & " [ x" & oItemPurchased._dQuantity.ToString("0") & " ]"
                                    Else
                                        sFoodGroup = sFoodGroup & " [ x1 ]"
                                    End If
                                End If
                                oPrintLineList.Add(New clsPrintLine(sFoodGroup, 0, True, False, 11, -2, 0))
                            End If
                            sFoodPosition = g_GetFieldText(oItemPurchased._Data._DataSet.Tables("tOrderLine").Rows(0)("FoodDescr")).Trim
                            If sFoodPosition.Length > 0 Then
                                ' Because already-queued items were filtered out above when
                                ' reprinting is off, this fourth argument can be True only when
                                ' g_bReprintTheOldFood is set.
                                oPrintLineList.Add(New clsPrintLine(" +" & sFoodPosition, 0, True, oItemPurchased._hasKitchenQueueRecords, 10, -2, 0))
                            End If

                            ' The variation prints on its own line under the food, as in formats 3
                            ' and 4.
                            sVariaiton = oItemPurchased._VariationDescr
                            If sVariaiton.Length > 0 Then
                                If IsNumeric(sVariaiton(0)) AndAlso sVariaiton(1) = "." Then
                                    sVariaiton = sVariaiton.Substring(2).Trim
                                End If
                                sLine = "(" & sVariaiton & ")"
                                If sLine.Length > 0 Then
                                    oPrintLineList.Add(New clsPrintLine("  ->" & sLine, 0, True, False, 10, -2, 0))
                                End If
                            End If
                            ' The modifier lines repeat format 4, each passing True as the third
                            ' argument.
                            For Each oFoodLine In oItemPurchased._Data._DataSet.Tables("tOLFoodLine").Rows
                                If g_GetFieldBoolean(oFoodLine("bInclude")) = False Then
                                    oPrintLineList.Add(New clsPrintLine(" -- " & g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 12, "WITHOUT") & " " & g_GetFieldText(oFoodLine("MaterialDescr")), 0, True, False, 10, -2, 0))
                                End If
                            Next
                            For Each oFoodLine In oItemPurchased._Data._DataSet.Tables("tOLFoodLine").Rows
                                If g_GetFieldDecimal(oFoodLine("OriginalMaterialID")) <> g_GetFieldDecimal(oFoodLine("MaterialID")) Then
                                    oPrintLineList.Add(New clsPrintLine(" -- " & g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 12, "WITHOUT") & " " & g_GetFieldText(oFoodLine("OrigMaterialDescr")), 0, True, False, 10, -2, 0))
                                    oPrintLineList.Add(New clsPrintLine(" ++ " & g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 13, "ADD") & " " & g_GetFieldText(oFoodLine("MaterialDescr")), 0, True, False, 10, -2, 0))
                                End If
                            Next
                            For Each oFoodLine In oItemPurchased._Data._DataSet.Tables("tOLTopping").Rows
                                If oItemPurchased._iPartNo > 1 Then
                                    oPrintLineList.Add(New clsPrintLine(" ++ " & g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 20, "Part") & g_GetFieldInteger(oFoodLine("iPart")) & " " & g_GetFieldText(oFoodLine("MaterialDescr")), 0, True, False, 10, -2, 0))
                                Else
                                    oPrintLineList.Add(New clsPrintLine(" ++ " & g_cLanguage._GetStringByControlID(Me.m_LanguageFormID, 13, "ADD") & " " & g_GetFieldText(oFoodLine("MaterialDescr")), 0, True, False, 10, -2, 0))
                                End If
                            Next
                            ' The note sizes and the split rule match format 4.
                            If oItemPurchased._sNote.Trim.Length > 0 Then
                                If oItemPurchased._sNote.Trim.Length > 28 Then
                                    If oItemPurchased._sNote.Trim.Length > 31 Then
                                        If oItemPurchased._sNote.Trim.Length < 35 Then
                                            oPrintLineList.Add(New clsPrintLine(" """ & oItemPurchased._sNote.Trim() & """", 0, True, False, 8, -2, 0))
                                        Else
                                            Dim sNoteText As String = oItemPurchased._sNote
                                            Dim iNextSpace As Integer
                                            iNextSpace = sNoteText.LastIndexOf(" ", 30)
                                            If iNextSpace > 20 Then
                                                oPrintLineList.Add(New clsPrintLine(" """ & oItemPurchased._sNote.Trim.Substring(0, iNextSpace) & "-", 0, True, False, 9, -2, 0))
                                                oPrintLineList.Add(New clsPrintLine("   -" & oItemPurchased._sNote.Trim.Substring(iNextSpace).Trim & """", 0, True, False, 9, -2, 0))
                                            Else
                                                oPrintLineList.Add(New clsPrintLine(" """ & oItemPurchased._sNote.Trim.Substring(0, 27) & "-", 0, True, False, 10, -2, 0))
                                                oPrintLineList.Add(New clsPrintLine("   -" & oItemPurchased._sNote.Trim.Substring(27) & """", 0, True, False, 10, -2, 0))
                                            End If
                                        End If
                                    Else
                                        oPrintLineList.Add(New clsPrintLine(" """ & oItemPurchased._sNote.Trim() & """", 0, True, False, 9, -2, 0))
                                    End If
                                Else
                                    oPrintLineList.Add(New clsPrintLine(" """ & oItemPurchased._sNote.Trim() & """", 0, True, False, 10, -2, 0))
                                End If
                            End If
                            ' The closing border passes True.
                            oPrintLineList.Add(New clsPrintLine(sBorderLine, 0, True, False, 8, 2, 0))
                        End If
                    End If
                End If
            Next
            ' The trailer is three blank lines and a single "." line after all item blocks; it is
            ' added even when no item produced any lines.
            oPrintLineList.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))

            oPrintLineList.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))
            oPrintLineList.Add(New clsPrintLine("", 0, False, False, 10, 2, 0))

            oPrintLineList.Add(New clsPrintLine(".", 0, False, False, 10, 2, 0))
            ' The list always holds the header and trailer lines; only the item section can be
            ' empty, e.g. when every item is filtered out or has no tOrderLine row.
            Return oPrintLineList
        Catch ex As Exception
        End Try
        ' This is reached only after an exception has been caught, so callers must expect Nothing
        ' instead of a partial list.
        Return Nothing
    End Function


End Class
