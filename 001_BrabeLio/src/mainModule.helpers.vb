' Declares the enumerations shared across the program and module-level helpers that price order
' lines, lay out receipt text, check and write data, and repair topping price links. The query
' helpers build a SQL string, load it through clsData into a DataSet and read its first table. The
' fixed-price and link routines work through a BrabeLioDataContext and commit with one
' SubmitChanges. g_FixToppingVariationLinksWizard drives three dialog forms in a fixed order,
' hands each step's choices to the next, passes them to FixToppingVariationLinks, and repeats
' while g_HasToppingVariationWithoutPrice still reports missing prices. The database and file
' helpers catch their own errors, show them through g_ErrorMessage or drop them, and return a
' fixed result instead of throwing.
Imports System.Data.Linq
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.IO
Imports System.Globalization
Imports System.Management
Imports System.Security.Cryptography
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Web.Services

Imports XTools
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Partial Public Module mainModule

#Region " Global Variables "

    ' a global variable to store the connection string

    ' -------- Tax Table
    Public g_TaxTable_Array As clsTaxTableList


    ' --------- Printing 


#End Region

#Region " Enumerators and structures "
    ''' <summary>
    ''' Result each wizard form leaves in _bRes: g_FixToppingVariationLinksWizard treats Cancel as
    ''' leaving, ResPrev as one step back, and only ResNext on the third step applies the links.
    ''' </summary>
    Public Enum enumWizardResult
        Cancel
        ResNext
        ResPrev
        ResFinish
    End Enum

    Public Enum enumPaymentType
        Cash
        CreditCard
        DebitCard
        Check
        GiftCard
    End Enum

    ''' <summary>
    ''' In g_UpdateFixedValueFee, USA puts tax on top of the fixed value, and every other value
    ''' treats that value as VAT-inclusive.
    ''' </summary>
    Public Enum enumPostCodeCountry
        UnKnown
        UK
        Greece
        USA
    End Enum

    Public Enum enumUCCustomerControlFirstFocus
        Phone
        FullName
        Address
    End Enum

    ''' <summary>
    ''' Values count up from 0 in declaration order, so Floor is 8 and PostCode 9. Adding a member
    ''' in the middle shifts every later number.
    ''' </summary>
    Public Enum enumCustomerField
        Phone ' 0
        Email ' 1
        Name ' 2
        LastName ' 3
        Street ' 4
        HouseNo ' 5
        Area ' 6
        Bell ' 7
        Floor
        PostCode

        Address2 ' 10
        Apartment ' 11

    End Enum

    ''' <summary>
    ''' Same implicit numbering, 0 through 13, so a new colour added anywhere but the end changes
    ''' the numbers of those after it.
    ''' </summary>
    Public Enum enumPaintMode
        LightSlateGray ' 0
        DarkSeaGreen
        MediumPurple
        Silver
        DarkBlue_LightGray
        Blue_Tan
        Tan_Gray
        Tan_Blue
        NewColor1
        NewColor2 ' 9
        NewColor3
        NewColor4
        NewColor5
        NewColor6
    End Enum

    Public Enum enumMinimumOrderAction
        DoNothing
        AutoApplyFees
        StopProcess
        ''' <summary>
        ''' An alias, not a fourth action: None and DoNothing share the value 0, so either name
        ''' matches the same setting.
        ''' </summary>
        None = DoNothing
    End Enum

    Public Enum enumLinkDeliveryFeeType
        ToStreet
        ToPostCode
        ToArea
    End Enum

    ''' <summary>
    ''' Numbered from 1, so a variable of this type left at its default 0 matches neither name.
    ''' </summary>
    Public Enum enumMessageBoxType
        YesNo = 1
        OkCancel = 2

    End Enum

    Public Enum enumOrderDetailType
        Food
        DeliveryFee
        CreditCardFee
        SpecialBagTax
    End Enum

    Public Enum enumCashRegisterBrand
        DPS_Techno
        DCR
    End Enum

    ''' <summary>
    ''' Numbers are set by hand and leave gaps, such as 6, 7 and 11 to 17, so a status added between
    ''' two others needs its own unused number.
    ''' </summary>
    Public Enum enumOrderStatus
        Unknown = -1

        NewOrder = 0
        Preparing = 1
        On_hold = 2
        Processed = 3
        Out_For_Delivery = 4
        Delivered = 5

        Voided = 8
        Closed = 9

        AfterEndOfDay = 10

        TheVoided = 18  ' DeadOrder

        ''' <summary>
        ''' The names the order screens also use. Those that mean a status above are that status:
        ''' an order just entered, still open at the cash desk, not yet placed or given no status
        ''' is a new order; accepted on the phone it is being prepared; ready is processed; ready
        ''' and paid is completed (delivered); cancelled is voided. Printed and Paid are on hold
        ''' and out for delivery, the places they hold in the delivery status list.
        ''' </summary>
        JustEntered = NewOrder
        ''' <summary>
        ''' Each alias has the same underlying value as its target, so comparing a status with
        ''' Incomplete or Open is the same test as comparing with NewOrder. Converting such a value
        ''' to text may give any one of the names that share it.
        ''' </summary>
        Incomplete = NewOrder
        None = NewOrder
        Open = NewOrder
        Cash = NewOrder
        NemRagzott = NewOrder
        AcceptedOnPhone = Preparing
        Ready = Processed
        ReadyAndPaid = Delivered
        Cancelled = Voided
        Printed = On_hold
        Paid = Out_For_Delivery

    End Enum

    Public Enum enumOrderTypeFieldStatus
        NoForce ' 0
        Mandatory
        Ask

    End Enum

    Public Enum enumOrderDestination
        Delivery
        TakeAway
        SittingIn
        ''' <summary>
        ''' No order type chosen yet: the field's default, 0.
        ''' </summary>
        None = Delivery
    End Enum
#End Region

#Region " Helpers "

    ''' <summary>
    ''' Returns the price of one order line with its extras. The query's dPriceSum adds the line's
    ''' non-free toppings, its food lines, and either its bundle prices or its variation prices.
    ''' dItemPrice is the line's variation price, and each piece beyond the first adds it again.
    ''' Example without bundle: variation 5, toppings 2, dPiece 3 gives dPriceSum 7 and 3 * 5 + 7 -
    ''' 5 = 17, so toppings count once.
    ''' </summary>
    Public Function g_GetOrderLineSum(ByVal OrderLineID As Decimal, ByVal bBundle As Boolean) As Decimal

        ' Decimal's Nothing is 0, so a line with no row returns 0.
        Dim dSum As Decimal = Nothing

        Try
            Dim DBUtils As clsData
            Dim dr As DataRow
            Dim sSQL As String = ""

            ' The two queries differ only in the third part of the union: bundle lines sum their
            ' tOLBundle rows, and other lines sum their tOLVariation rows.
            If bBundle Then
                ' Q1 sums each source per order line and Q2 adds those sums. The outer left join
                ' keeps the order line even when it has no extras, leaving dPriceSum NULL.
                ' Toppings are skipped when the line is flagged IsFreeToppings.
                sSQL = " SELECT tOrderLine.ID, tFood.dVAT, Q2.dPriceSum, tOrderLine.dPiece, tOrderLine.IsMultiQty, tFoodVariation.dPrice dItemPrice" & _
                "   FROM tOrderLine" & _
                "  left join tFood on tFood.ID = tOrderLine.FoodID" & _
                "   left join tOLVariation on tOLVariation.OrderLineID = tOrderLine.ID" & _
                "      left join tFoodVariation on tFoodVariation.ID =tOLVariation.FoodVariationID" & _
                "   left join       (          select Q1.OrderLineID   , sum(dPrice) dPriceSum from" & _
                "           (              SELECT tOLTopping.OrderLineID   , sum(tOLTopping.dPrice) dPrice" & _
                "              FROM tOLTopping" & _
                "               left join tOrderLine on tOrderLine.ID = tOLTopping.OrderLineID" & _
                "             WHERE tOrderLine.IsFreeToppings = 0" & _
                "              group by tOLTopping.OrderLineID" & _
                "                               union all" & _
                "               SELECT tOLFoodLine.OrderLineID   , sum(dPrice) dPrice" & _
                "              FROM tOLFoodLine" & _
                "              group by tOLFoodLine.OrderLineID" & _
                "                               union all" & _
                "               SELECT tOLBundle.OrderLineID, sum( dPrice) dPrice" & _
                "              FROM tOLBundle" & _
                "              left join tFoodVariation on tOLBundle.FoodVariationID =tFoodVariation.ID" & _
                "              group by tOLBundle.OrderLineID" & _
                "           ) Q1" & _
                "                                                     where OrderLineID = " & OrderLineID.ToString & _
                "     group by Q1.OrderLineID" & _
                "       ) Q2 on Q2.OrderLineID = tOrderLine.ID" & _
                "    WHERE tOrderLine.ID = " & OrderLineID.ToString & "    "
            Else
                sSQL = " SELECT tOrderLine.ID, tFood.dVAT, Q2.dPriceSum, tOrderLine.dPiece, tOrderLine.IsMultiQty, tFoodVariation.dPrice dItemPrice" & _
                "   FROM tOrderLine" & _
                "  left join tFood on tFood.ID = tOrderLine.FoodID" & _
                "   left join tOLVariation on tOLVariation.OrderLineID = tOrderLine.ID" & _
                "      left join tFoodVariation on tFoodVariation.ID =tOLVariation.FoodVariationID" & _
                "   left join       (          select Q1.OrderLineID   , sum(dPrice) dPriceSum from" & _
                "           (              SELECT tOLTopping.OrderLineID   , sum(tOLTopping.dPrice) dPrice" & _
                "              FROM tOLTopping" & _
                "               left join tOrderLine on tOrderLine.ID = tOLTopping.OrderLineID" & _
                "             WHERE tOrderLine.IsFreeToppings = 0" & _
                "              group by tOLTopping.OrderLineID" & _
                "                               union all" & _
                "               SELECT tOLFoodLine.OrderLineID   , sum(dPrice) dPrice" & _
                "              FROM tOLFoodLine" & _
                "              group by tOLFoodLine.OrderLineID" & _
                "                               union all" & _
                "               SELECT tOLVariation.OrderLineID, sum( dPrice) dPrice" & _
                "              FROM tOLVariation" & _
                "              left join tFoodVariation on tOLVariation.FoodVariationID =tFoodVariation.ID" & _
                "              group by tOLVariation.OrderLineID" & _
                "           ) Q1" & _
                "                                                     where OrderLineID = " & OrderLineID.ToString & _
                "     group by Q1.OrderLineID" & _
                "       ) Q2 on Q2.OrderLineID = tOrderLine.ID" & _
                "    WHERE tOrderLine.ID = " & OrderLineID.ToString & "    "
            End If

            DBUtils = New clsData
            DBUtils._AddTable(sSQL, "tOrderLine", "ID")

            ' With no dataset, table or row, dSum stays 0. Only the first row is read, so if the
            ' variation join yields several rows for the line, the others are ignored.
            If Not DBUtils._DataSet Is Nothing AndAlso DBUtils._DataSet.Tables.Count > 0 AndAlso DBUtils._DataSet.Tables(0).Rows.Count > 0 Then

                dr = DBUtils._DataSet.Tables(0).Rows(0)
                dSum = g_GetFieldDecimal(dr("dPriceSum"))

                Dim dPiece As Decimal = g_GetFieldDecimal(dr("dPiece"))
                Dim dItemPrice As Decimal = g_GetFieldDecimal(dr("dItemPrice"))

                ' more than one piece: every extra piece adds the item price
                If dPiece > 1 Then dSum = dPiece * dItemPrice + dSum - dItemPrice

            End If

        Catch ex As Exception
            ' The error is shown without stopping, and whatever dSum held at that point is
            ' returned.
            g_ErrorMessage("computing discounts", ex.Message, "Attention", False)
        End Try

        Return dSum

    End Function

    ''' <summary>
    ''' Fits a description and an amount onto one receipt line of g_iCharactersPerPrintingLine
    ''' characters, joined by dots. When too long, the description is cut so that text, ".." and
    ''' amount fill exactly the width: width 20, an 18-character text and "9.99" give 14 characters
    ''' + ".." + "9.99". When exactly two short, ".." is added. When shorter, dots pad to a width
    ''' scaled by the font size.
    ''' </summary>
    Public Function g_GetFormatedDetailString(ByVal sDescr As String, ByVal sAmount As String,
    Optional ByVal iFontSize As Integer = 9)

        Dim sRes As String = sDescr

        If sRes.Length + sAmount.Length + 2 > g_iCharactersPerPrintingLine Then
            sRes = sRes.Substring(0, g_iCharactersPerPrintingLine - (sAmount.Length + 2)) & ".." & sAmount

        ElseIf sRes.Length + sAmount.Length + 2 < g_iCharactersPerPrintingLine Then

            ' The width scales by 9 / iFontSize and is rounded to an Integer: width 40 at size 12
            ' gives 30, and width 42 gives 31.5, which rounds to even, 32. With "Pizza" and
            ' "12.50" at size 9 and width 40, 30 dots are added for 40 characters.
            Dim iMaxStrCount As Integer = g_iCharactersPerPrintingLine * (9 / iFontSize)
            ' At larger font sizes this can be zero or negative; the loop then adds no dots and
            ' the amount follows the text directly.
            Dim iAddSpaces As Integer = iMaxStrCount - (sRes.Length + sAmount.Length)

            For i As Integer = 1 To iAddSpaces
                sRes &= "."
            Next
            sRes &= sAmount

        Else
            sRes &= ".." & sAmount
        End If


        Return sRes


    End Function


    ''' <summary>
    ''' returns true if there is food(s) without tax table refering to no VAT registry
    ''' </summary>
    ''' <param name="sReturnFoodSample"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function g_bHaveFoodWithoutRegistryNoVAT(ByRef sReturnFoodSample As String) As Boolean

        Try
            ' The sample is cleared first, so a caller gets empty text when nothing is found.
            sReturnFoodSample = ""

            Dim sSQL As String

            ' A food counts when it is not deleted and its tax table is missing or has a blank
            ' sRegisterMachineVATNo; ISNULL, both trims and LEN cover null, empty and all-space
            ' values. TOP 6 keeps the sample to six lines, sorted by group, then food.
            sSQL = "  SELECT TOP 6 tFoodGroup.Descr GroupDescr, tFood.Descr FoodDescr " & _
        " FROM tFood " & _
         " LEFT JOIN tTaxTable ON tTaxTable.ID = tFood.TaxTableID  " & _
          " LEFT JOIN tFoodGroup ON tFoodGroup.ID = tFood.FoodGroupID  " & _
         " WHERE tfood.IsDeleted  = 0 AND LEN( RTRIM(LTRIM( ISNULL( tTaxTable.sRegisterMachineVATNo,'')) )) = 0 " & _
         " ORDER BY tFoodGroup.Descr, tFood.Descr   "

            Dim DBUtils As clsData
            Dim ds As DataSet
            Dim dr As DataRow

            DBUtils = New clsData
            DBUtils._AddTable(sSQL, "tFood", "ID")
            ds = DBUtils._DataSet

            If Not ds Is Nothing AndAlso ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then

                For Each dr In ds.Tables(0).Rows
                    ' Each sample line is the group, a space and the food, ended by CRLF.
                    sReturnFoodSample &= g_GetFieldText(dr("GroupDescr"), "") & " " & g_GetFieldText(dr("FoodDescr"), "") & vbCrLf
                Next

                Return True

            End If


        Catch ex As Exception
            g_ErrorMessage("checking food VAT", ex.Message, "Attention", False)
            ' A failed check answers True, the same as finding such foods, with the sample empty
            ' or partly filled.
            Return True

        End Try

        Return False
    End Function

    ''' <summary>
    ''' Appends sMessage to the file, creating the file first when absent, and returns True only
    ''' after the stream was flushed and closed. Any exception is swallowed and the False set below
    ''' is returned.
    ''' </summary>
    Public Function g_WriteToFile(ByVal sFullPathFilename As String, ByVal sMessage As String, Optional ByVal bUTFEncoding As Boolean = True) _
    As Boolean

        g_WriteToFile = False
        Dim fs As System.IO.FileStream = Nothing
        Try
            If File.Exists(sFullPathFilename) Then
                fs = File.Open(sFullPathFilename, FileMode.Append)
            Else
                fs = File.Create(sFullPathFilename)
            End If

            If Not fs Is Nothing Then
                g_AddText(fs, sMessage, bUTFEncoding)
                fs.Flush()
                If Not fs Is Nothing Then
                    fs.Flush()
                    fs.Close()
                    fs.Dispose()
                    GC.SuppressFinalize(fs)

                    Return True
                End If
                fs = Nothing
            End If


        Catch ex As Exception

        Finally
            Try
                ' Close runs again after a successful Return too. It sits in its own Try, so
                ' neither a second close nor a failed close leaves this function as an exception.
                If Not fs Is Nothing Then fs.Close()
            Catch
            End Try
        End Try


    End Function

    ''' <summary>
    ''' Reads the whole file with StreamReader's default decoding, UTF-8 unless a byte order mark
    ''' says otherwise. It writes the text to the same path with ".TXT" added, in Windows code page
    ''' 1253, replacing any earlier file of that name. Returns True on success and False on any
    ''' error, which is swallowed.
    ''' </summary>
    Public Function g_FileToASCII(ByVal sFullPathFilename As String) As Boolean

        g_FileToASCII = False
        Dim sr As System.IO.StreamReader = Nothing
        Dim sw As StreamWriter = Nothing
        Try
            sr = New System.IO.StreamReader(sFullPathFilename)

            sw = New StreamWriter(sFullPathFilename & ".TXT", False, Encoding.GetEncoding(1253))
            sw.Write(sr.ReadToEnd())
            sr.Close()
            sw.Flush()
            sw.Close()

            Return True
        Catch ex As Exception

        Finally
            ' These closes also run after the early Return; closing an already closed reader or
            ' writer is allowed.
            If sr IsNot Nothing Then sr.Close()
            Try
                If sw IsNot Nothing Then sw.Close()
            Catch
            End Try
        End Try


    End Function

    ''' <summary>
    ''' Characters outside 7-bit ASCII become "?" through Encoding.ASCII's replacement fallback, so
    ''' "Café" returns "Caf?". The UTF-16 bytes serve only as input to Encoding.Convert.
    ''' </summary>
    Public Function g_UnicodeToAscii(ByVal unicodeString As String) As String

        Dim asciiEncoding As Encoding = Encoding.ASCII
        Dim unicodeEncoding As Encoding = Encoding.Unicode

        ' Convert the string into a byte[].
        Dim unicodeBytes As Byte() = unicodeEncoding.GetBytes(unicodeString)
        ' Perform the conversion 
        Dim asciiBytes As Byte() = Encoding.Convert(unicodeEncoding, asciiEncoding, unicodeBytes)
        ' Convert the new byte[] to string
        Dim asciiChars(asciiEncoding.GetCharCount(asciiBytes, 0, asciiBytes.Length) - 1) As Char

        asciiEncoding.GetChars(asciiBytes, 0, asciiBytes.Length, asciiChars, 0)

        Dim asciiString As New String(asciiChars)

        Return asciiString

    End Function

#End Region

#Region " Fix links wizard "

    ''' <summary>
    ''' Sets the order line behind ucItem to a fixed price Value for dQnty units, recomputes its
    ''' tax, marks it IsFixedPrice and saves it through a new data context. A dQnty of 0 makes the
    ''' division throw; the error is then shown and nothing is saved, because SubmitChanges is never
    ''' reached.
    ''' </summary>
    Public Sub g_UpdateFixedValueFee(ByVal ucItem As ucItemPurchased, ByVal ucOneOrderControl As ucOneOrder, ByVal Value As Decimal, ByVal dQnty As Decimal)

        Try


            Dim o_ID As Decimal = ucItem._ID
            Dim db As New BrabeLioDataContext(g_strConnectionString)

            Dim rec As tOrderLine = (From t In db.tOrderLines
            Where t.ID = o_ID
            Select t).FirstOrDefault

            ' With no line for that ID, nothing is queued, and SubmitChanges below has nothing to
            ' send.
            If Not rec Is Nothing Then

                If g_iPostCodeCountry = enumPostCodeCountry.USA Then

                    ' Stays 0 when the item has no tax table, so the line is saved with no tax and
                    ' dTotal equal to Value.
                    Dim dNewTax As Decimal = Nothing

                    If ucItem._TaxTableID > 0 Then

                        ' In the USA the tax goes on top of Value, not inside it. The line's old
                        ' tOLVAT rows are deleted and the new ones stored together by
                        ' SubmitChanges further down.
                        ucItem._VATArray = g_TaxTable_Array._GetCreateVATRows(Value, dNewTax, ucItem._TaxTableID)
                        db.tOLVATs.DeleteAllOnSubmit(From v In db.tOLVATs Where v.OrderLineID = o_ID Select v)


                        For Each VAT_row In ucItem._VATArray
                            VAT_row.OrderLineID = ucItem._ID
                            db.tOLVATs.InsertOnSubmit(VAT_row)
                        Next

                    End If

                    rec.dVAT = dNewTax
                    ' Example: Value 10 for 2 units stores dItemPrice 5 and dPrice 10, and dTotal
                    ' becomes 10 + dNewTax.
                    rec.dItemPrice = Value / dQnty
                    rec.dPrice = Value

                    rec.dTotal = rec.dPrice + dNewTax


                Else

                    ' Extracts the VAT already inside Value. With _FoodVAT 0.24 and Value 12.40, 1
                    ' - 1 / 1.24 ≈ 0.19355, times 12.40 = 2.40, so dPrice is 10.00 and dTotal
                    ' 12.40. The arithmetic runs in Double and is rounded to 2 places before
                    ' becoming Decimal.
                    Dim dVatValue As Decimal = CDec(Math.Round((1 - 1 / (1.0 + ucItem._FoodVAT)) * Value, 2))
                    rec.dVAT = dVatValue


                    ' adjust ,so that price = item price (after discounts)
                    If ucOneOrderControl._dDiscount > 0 Then
                        ' _dDiscount is a percentage. With 10, Value is grossed up by 1 / 0.9 to
                        ' its pre-discount amount before the VAT taken from the discounted Value
                        ' is removed: 12.40 / 0.9 ≈ 13.78, minus 2.40 ≈ 11.38 for one unit.
                        rec.dItemPrice = ((Value / (1 - ucOneOrderControl._dDiscount / 100)) - dVatValue) / dQnty

                    Else
                        rec.dItemPrice = (Value - dVatValue) / dQnty


                    End If

                    rec.dPrice = Value - dVatValue
                    rec.dTotal = Value

                End If


                rec.IsFixedPrice = True

            End If

            ' One SubmitChanges stores the price fields together with the tOLVAT deletes and
            ' inserts. LINQ to SQL wraps them in one transaction when none is open, so a failure
            ' leaves the line unchanged.
            db.SubmitChanges()

        Catch ex As Exception
            g_ErrorMessage("updating fixed value", ex.Message, "Attention", False)
        End Try


    End Sub


    ''' <summary>
    ''' Runs the three topping-variation dialogs in order: step 1 picks a food group and a
    ''' variation, step 2 a list of food IDs, and step 3 material prices. Back from step 2 restarts
    ''' at step 1, and Back from step 3 reopens step 2 with the same step 1 choices. After a
    ''' successful fix, the wizard starts over while g_HasToppingVariationWithoutPrice still returns
    ''' True.
    ''' </summary>
    Public Sub g_FixToppingVariationLinksWizard()
        Try

            Dim oFoodGroupItem, oVariationItem As cls_Item_ID_Descr
            Dim Step3List As New List(Of cls_Item_ID_Descr)

            Dim sRes As enumWizardResult

            Dim sFoodID_List As String = ""

            Do

                ' Cleared on every pass, so a restart after Back or after a fix does not carry the
                ' previous lists.
                Step3List.Clear()
                sFoodID_List = ""

                Dim Wiz1Frm As New frmToppingVariationWiz1
                Wiz1Frm.ShowDialog()

                oFoodGroupItem = Wiz1Frm._FoodGroupItem
                oVariationItem = Wiz1Frm._VariationItem

                sRes = Wiz1Frm._bRes
                ' Results are read before Dispose, and a fresh form is created on each visit.
                Wiz1Frm.Dispose()
                Wiz1Frm = Nothing

                If sRes = enumWizardResult.Cancel Then
                    Exit Sub
                End If

' Target of Back from step 3; jumping here keeps oFoodGroupItem and oVariationItem from the last
' step 1.
StartStep2:
                Dim Wiz2Frm As New frmToppingVariationWiz2

                Wiz2Frm._FoodGroupItem = oFoodGroupItem
                Wiz2Frm._VariationItem = oVariationItem
                Wiz2Frm.ShowDialog()

                sRes = Wiz2Frm._bRes

                sFoodID_List = Wiz2Frm._sFoodID_List

                Wiz2Frm.Dispose()
                Wiz2Frm = Nothing

                If sRes = enumWizardResult.ResPrev Then
                    Continue Do

                ElseIf sRes = enumWizardResult.Cancel Then
                    Exit Sub

                Else

                    ' Any step 2 result other than Back or Cancel goes on to step 3.
                    Dim Wiz3Frm As New frmToppingVariationWiz3

                    Wiz3Frm._FoodGroupItem = oFoodGroupItem
                    Wiz3Frm._VariationItem = oVariationItem
                    Wiz3Frm._sFoodID_List = sFoodID_List

                    Wiz3Frm.ShowDialog()

                    Step3List = Wiz3Frm._MaterialPriceList

                    sRes = Wiz3Frm._bRes
                    Wiz3Frm.Dispose()
                    Wiz3Frm = Nothing

                    If sRes = enumWizardResult.ResPrev Then
                        GoTo StartStep2
                    ElseIf sRes = enumWizardResult.Cancel Then
                        Exit Sub
                    ElseIf sRes = enumWizardResult.ResNext Then

                        ' Only ResNext applies the choices. Each material list item carries the
                        ' material's ID and, in _LinkedID, the price to set.
                        Dim bRes As Boolean = FixToppingVariationLinks(sFoodID_List, oVariationItem, Step3List)

                        If bRes = True Then

                            If g_HasToppingVariationWithoutPrice() Then Continue Do Else Exit Sub

                        End If


                    End If

                End If

                ' Reached when the fix returns False or when step 3 ends with another result,
                ' closing the wizard without a further pass.
                Exit Do

            Loop


        Catch ex As Exception
            g_ErrorMessage("fixing topping variation links", ex.Message, "Attention", False)
        End Try

    End Sub


    ''' <summary>
    ''' Creates the missing tToppingVariation rows for the chosen foods and variation, prices them
    ''' from MaterialPriceList, then flags the affected foods. Returns True once saved; on an error
    ''' it shows a message and returns the Boolean default False.
    ''' </summary>
    Private Function FixToppingVariationLinks(ByVal sFoodID_List As String, ByVal VariationItem As cls_Item_ID_Descr,
                                      ByVal MaterialPriceList As List(Of cls_Item_ID_Descr)) As Boolean

        Try

            Dim iToppingID As Decimal

            Dim db As New BrabeLioDataContext(g_strConnectionString)
            Dim rec As tToppingVariation
            Dim ToppingPrice As Decimal

            Dim sFoodIDs As String = ""

            Dim iDefaultVariationID As Decimal

            Dim iMaterialID As Decimal
            Dim mItem As cls_Item_ID_Descr

            Dim MaterialIDList As String = ""

            ' Builds a comma list such as "3,7,9" from the materials; the leading comma is cut
            ' below.
            For Each mItem In MaterialPriceList
                MaterialIDList &= "," & mItem._ID.ToString
            Next

            If MaterialIDList.Length > 0 Then MaterialIDList = MaterialIDList.Substring(1)

            ' only numeric IDs go into the query
            Dim sSafeFoodIDs As String = ""
            ' Keeps only entries that parse as numbers, written back in invariant form: "12,
            ' 15,abc" becomes "12,15". When no entry is valid, the list stays empty.
            If Not String.IsNullOrEmpty(sFoodID_List) Then
                For Each sFoodIDPart As String In sFoodID_List.Split(","c)
                    Dim dFoodIDPart As Decimal
                    If Decimal.TryParse(sFoodIDPart.Trim, NumberStyles.Number, CultureInfo.InvariantCulture, dFoodIDPart) Then
                        sSafeFoodIDs &= "," & dFoodIDPart.ToString(CultureInfo.InvariantCulture)
                    End If
                Next
                If sSafeFoodIDs.Length > 0 Then sSafeFoodIDs = sSafeFoodIDs.Substring(1)
            End If


            '------ We need only to restore toppings that have the saved variation

            Dim sSQL As String = _
            "  SELECT tTopping.ID, q1.VariationID, ISNULL(tFoodGroup.Descr,'') + ' \ ' + tFood.Descr FoodDescr, q1.vardescr, " & _
          "          tFoodGroup.id FoodGroupid, tFoodGroup.Descr, tMaterial.ID MaterialID                           " & _
          "                                                                                                         " & _
       "    FROM tTopping        " & _
            "                                                                                                                " & _
       "   LEFT JOIN tFood ON tFood.ID = tTopping.FoodID        " & _
       "                                                                                                                " & _
       "   LEFT JOIN tMaterial ON tMaterial.ID = tTopping.MaterialID           " & _
       "                   " & _
             "                                                                                              " & _
            "       LEFT JOIN tFoodGroup ON tFood.FoodGroupID = tFoodGroup.ID  " & _
             "                   " & _
       "                                     " & _
       "                                                                             " & _
       "                                                                             " & _
            "                        " & _
            "                          " & _
        "                   " & _
        "                                                           " & _
       "   RIGHT JOIN (                                                     " & _
       "                                                                        " & _
       "    select tFoodVariation.*, tVariation.Descr vardescr     " & _
         "                            " & _
           "                                                    " & _
            "                                                         from tFoodVariation                        " & _
              "                                                                          " & _
       "    left join tVariation on tVariation.ID = tFoodVariation.VariationID    " & _
            "                                                       where tFoodVariation.IsDeleted  = 0 AND   " & _
              "                                                        " & _
       "        FoodID in ( SELECT FoodID FROM tFoodVariation WHERE tFoodVariation.IsDeleted =0   GROUP BY FoodID HAVING COUNT(*)>1)    " & _
              "                 " & _
           "                                            " & _
       "    ) q1 on q1.FoodID = tTopping.FoodID    " & _
              "              " & _
           "                                                                          " & _
       "     left join tToppingVariation on tToppingVariation.ToppingID = tTopping.ID and tToppingVariation.VariationID = q1.VariationID" & _
            "                                                            " & _
             "                                                                                   " & _
            "                                                         where tTopping.FoodID in ( "

            ' The query starts from q1, the non-deleted variations of foods that have more than
            ' one non-deleted variation, and matches toppings of those foods. It keeps a row only
            ' when the topping is not deleted, belongs to a chosen food, uses a chosen material
            ' and has the chosen variation, and when no tToppingVariation links the two yet. Each
            ' row is therefore one missing link.
            sSQL &= sSafeFoodIDs & ")" & _
           "                                  " & _
      "                                     AND tToppingVariation.ID is null   and tTopping.IsDeleted = 0" & _
            "                                          " & _
                "                                                            " & _
       "                    AND tMaterial.id in ( " & MaterialIDList & " )  " & _
       "                 AND q1.VariationID = " & VariationItem._ID.ToString & _
            "                                                                               " & _
       "                                ORDER BY tFood.Descr, q1.vardescr              " & _
       "                                                                             " & _
          "                                                           "

            Dim DBUtils As clsData
            Dim ds As DataSet
            Dim dr As DataRow

            DBUtils = New clsData
            DBUtils._AddTable(sSQL, "tTopping", "ID")
            ds = DBUtils._DataSet

            ' Each row gives the topping, the variation to link and the topping's material.
            For Each dr In ds.Tables(0).Rows

                iToppingID = g_GetFieldDecimal(dr("ID"))
                iDefaultVariationID = g_GetFieldDecimal(dr("VariationID"))

                iMaterialID = g_GetFieldDecimal(dr("MaterialID"))
                ToppingPrice = Nothing

                rec = (From t In db.tToppingVariations
                Where t.ToppingID = iToppingID AndAlso t.VariationID = iDefaultVariationID
                Select t).FirstOrDefault

                ' The query already excluded existing links, but a row found here is reused. Only
                ' new rows are queued for insert and have their topping ID added to sFoodIDs.
                If rec Is Nothing Then

                    rec = New tToppingVariation
                    rec.ToppingID = iToppingID
                    rec.VariationID = iDefaultVariationID

                    db.tToppingVariations.InsertOnSubmit(rec)

                    sFoodIDs &= "," & iToppingID.ToString

                End If


                ' The price comes from the first list item with the same material ID; with no
                ' match it stays 0.
                For Each mItem In MaterialPriceList
                    If iMaterialID = mItem._ID Then
                        ToppingPrice = mItem._LinkedID
                        Exit For
                    End If
                Next

                rec.dPrice = ToppingPrice

            Next

            ' Inserts and price updates go to the database in one call.
            db.SubmitChanges()

            If sFoodIDs.Length > 0 Then

                sFoodIDs = sFoodIDs.Substring(1)
                ' The condition selects the foods that own the newly linked toppings, so foods
                ' whose existing links only got a new price are not included.
                g_DoUpdateRow(" ID IN (SELECT FoodID FROM tTopping WHERE ID IN (" & sFoodIDs & ")) ", " IsDirty = 1 ", "tFood")

            End If
            Return True

        Catch ex As Exception
            g_ErrorMessage("process error", ex.Message, "Attention", False)
        End Try


    End Function

#End Region

End Module

    ''' <summary>
    ''' Grid column whose cells are cloned from the NumericUpDownCell template given to the base
    ''' constructor, so every new row gets that cell type.
    ''' </summary>
    Public Class NumericUpDownColumn
        Inherits DataGridViewColumn

        Public Sub New()
            MyBase.New(New NumericUpDownCell())
        End Sub

        'Override the CellTemplate property, so that we can implement a check 
        'to make sure that the CellTemplate we get is always a NumericUpDownCell.
        Public Overrides Property CellTemplate() As DataGridViewCell
            Get
                Return MyBase.CellTemplate
            End Get
            Set(ByVal value As DataGridViewCell)

                ' Ensure that the cell used for the template is a NumericUpDownCell.
                If value IsNot Nothing AndAlso _
                Not value.GetType().IsAssignableFrom(GetType(NumericUpDownCell)) Then
                    ' The check passes Nothing and any cell whose type NumericUpDownCell could be
                    ' assigned to, that is, NumericUpDownCell itself or one of its base types.
                    ' Anything else is rejected before the base template changes.
                    Throw New InvalidCastException("Must be a CalendarCell")
                End If
                MyBase.CellTemplate = value

            End Set
        End Property

    End Class
