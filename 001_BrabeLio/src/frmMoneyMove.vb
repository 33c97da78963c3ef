''' <summary>
''' Lists today's refunds and stand-alone money adjustments in two grids and lets the operator add
''' new ones of each kind. Load fixes the order date number once, and both grids are then filled by
''' Init procedures that dispose and rebuild their data object and column manager before binding.
''' Adding a refund runs a chain of modal dialogs (order, lines, payment type, user); only when each
''' returns OK does CreateOrder write a refund-mode order copied from the chosen lines, with a money
''' move linked back to the source order. Adjustments follow a shorter dialog chain to
''' CreateAdjustment. After either write, the matching grid is reloaded. Both writers open their own
''' data context and commit in several SubmitChanges steps.
''' </summary>
Public Class frmMoneyMove

    ''' <summary>
    ''' Holds the query result bound to grdRefund and is replaced on every InitTableRefund;
    ''' m_clsDataManagerRefund holds the column layout over that result's DataSet.
    ''' </summary>
    Public m_DataRefund As New clsData
    Private m_clsDataManagerRefund As clsManageData = Nothing

    ''' <summary>
    ''' Set once in Load and used by both grid queries and by CreateAdjustment, so a form left open
    ''' past the day change keeps showing and writing under the earlier date number.
    ''' </summary>
    Public _OrderDateNo As Decimal
    Public m_DataMoneyMove As New clsData
    Private m_clsDataManagerMoneyMove As clsManageData = Nothing
    Private m_LanguageFormID As Decimal = 0

    Private Sub frmMoneyMove_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Must come before the two Init calls, because both queries filter on this value.
        _OrderDateNo = g_GetTodaysOrderDateNo()
        Call InitTableRefund()
        Call InitTableMoneyMove()

        Call g_SetIcon(Me)

    End Sub

    Private Sub grdRefund_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grdRefund.RowsAdded
        ' Binding adds all its rows in one event, so each added row gets the height.
        For i As Integer = e.RowIndex To e.RowIndex + e.RowCount - 1
            grdRefund.Rows(i).Height = 40
        Next
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        'nadi order
        Dim frmSelOrder As New frmSelectOrder
        ' ShowDialog blocks until the dialog closes, and each step only proceeds when that dialog
        ' reports _OK, so cancelling any dialog leaves the database untouched.
        frmSelOrder.ShowDialog()

        ' An order ID of zero counts as no selection and ends the chain here.
        If frmSelOrder._OK = True AndAlso frmSelOrder._OrderID > 0 Then

            'Nadi koje stvari je kunde uzeo
            Dim frmSelOrderDetail As New frmSelectOrderDetail
            frmSelOrderDetail._OrderID = frmSelOrder._OrderID
            frmSelOrderDetail.ShowDialog()
            ' Requires at least one selected line and a positive total; otherwise no refund is
            ' created.
            If frmSelOrderDetail._OK = True AndAlso frmSelOrderDetail._OrderLineIDList.Length > 0 AndAlso frmSelOrderDetail._Total > 0 Then

                'izbor tipa isplate
                Dim frmSelPaymentType As New frmSelectPaymentTypeNew
                frmSelPaymentType.ShowDialog()
                If frmSelPaymentType._OK = True Then

                    'selektiraj user-a 
                    Dim frmSelUser As New frmSelectUser
                    frmSelUser.ShowDialog()
                    If frmSelUser._OK = True Then

                        'Sad treba napraviti novu narudžbu s kopiranim linijama te se dodaje jedan moneymove (uplata) tipa refund (povrat)
                        CreateOrder(frmSelOrder._OrderID, frmSelOrderDetail._DataSelected, frmSelUser._UserID, frmSelPaymentType._iType)
                        ' Reloads whatever CreateOrder returned, so the grid shows whatever rows
                        ' were committed.
                        Call InitTableRefund()
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As System.EventArgs) Handles btnPrint.Click

        Try
            ' Only the first selected row is printed; with no selection the click does nothing.
            If grdRefund.SelectedRows.Count > 0 Then
                Dim OrderID As Decimal
                OrderID = 0

                Dim row As DataGridViewRow = grdRefund.SelectedRows(0)
                ' The hidden ID column carries tOrder.ID of the refund order, not of the order it
                ' refunds.
                OrderID = row.Cells("ID").Value

                Dim frmBill As New frmCalculation()
                ' Receipt lines are filled only for USA; elsewhere frmCalculation opens without
                ' _PrintReceiptLines being set here.
                If g_iPostCodeCountry = enumPostCodeCountry.USA Then
                    ' LinkedOrderNo comes from a left join, so it can be null; "" is passed as the
                    ' fallback argument.
                    frmBill._PrintReceiptLines = g_GetOrderAsReceiptPrintLines_Official_Refund_USA(row.Cells("dtTime").Value, OrderID, row.Cells("OrderNo").Value, g_GetFieldText(row.Cells("LinkedOrderNo").Value, ""))
                End If
                frmBill._PrintOrderLines = Nothing
                frmBill.ShowDialog()
            End If
        Catch ex As Exception
            ' Any error, such as a missing cell value, is reported and the form stays open.
            g_ErrorMessage("showing order", ex.Message, "Attention", False)
        End Try
    End Sub

    Private Sub btnAddAdjustment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAdjustment.Click
        'Unesi isplatu je li to placanje sa sankom ili inventurni manjak.... te dodaj username na kojeg se treba potpisati licno
        'Nadi koje je to dobavljac na koje ide placanje tj tip sanka

        Dim frmAdjustment As New frmMoneyMoveStandAlone
        frmAdjustment.ShowDialog()
        ' The supplier, note and amount come from this dialog, and the user comes from the next
        ' one; both must report OK.
        If frmAdjustment._OK = True Then
            Dim frmSelUser As New frmSelectUser
            frmSelUser.ShowDialog()
            If frmSelUser._OK = True Then
                ' The Boolean result is not checked, and the grid is reloaded either way.
                CreateAdjustment(frmAdjustment._PersonSupplierID, frmAdjustment._sNote, frmAdjustment._dAmount, frmSelUser._UserID)
                Call InitTableMoneyMove()
            End If
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub InitTableRefund()

        Dim strFilter As String = ""
        Dim strStatusFilter As String = ""

        ' Unbinds first so the grid no longer shows the table of the data object disposed on the
        ' next lines.
        grdRefund.DataSource = Nothing

        If Not m_DataRefund Is Nothing Then
            m_DataRefund.Dispose()
        End If
        m_DataRefund = New clsData()

        ' Rows start from tMoneyMove, so only orders that have a money move appear. Because the
        ' WHERE tests tOrder columns, rows without a matching order drop out despite the left
        ' join. iOrderMode = 1 matches what CreateOrder sets, status 10 is excluded, and the date
        ' number is concatenated into the SQL as text. strStatusFilter is empty, so it adds
        ' nothing. tOrderLink resolves LinkOrderID to the refunded order's number.
        strFilter = "   SELECT tOrder.ID, tOrder.CustomerContactID, tOrder.OrderNo, tOrder.OrderDateNo, " & _
                    "         tOrder.dTotalExVAT, tOrder.dTotalIncVAT, tOrder.dVAT, tOrder.dFinalTotal, " & _
                    "         tOrder.dtTime,             isnull(tCustomerContact.sName,'' ) + ' ' + isnull(tCustomerContact.sLastName,'') FullName, " & _
                    "         isnull(tCustomerContact.sHouseNumber, '' ) + ' ' + isnull(tStreet.Descr,'')  Street, " & _
                    "         tOrderLink.OrderNo LinkedOrderNo, tOrder.dtAcceptTime " & _
                    "   FROM tMoneyMove " & _
                    "   Left Join tOrder on tMoneyMove.OrderID = tOrder.ID " & _
                    "   Left Join tOrderType on tOrderType.ID = tOrder.OrderTypeID " & _
                    "   Left Join tCustomerContact on tCustomerContact.ID = tOrder.CustomerContactID " & _
                    "   Left Join tStreet on tStreet.ID = tCustomerContact.StreetID " & _
                    "   Left Join tTable on tTable.ID = tOrder.TableID " & _
                    "   Left Join tOrder tOrderLink on tMoneyMove.LinkOrderID = tOrderLink.ID " & _
                    "" & _
                    "   WHERE tOrder.iOrderMode = 1 AND ((tOrder.iStatus not in ( 10 ) " & _
                    " AND tOrder.OrderDateNo = " & _OrderDateNo.ToString() & " ) " & _
                    strStatusFilter & " ) " & _
                    " ORDER BY tOrder.OrderNo  "


        ' Stores the result under the table name "tOrder" with "ID" as key.
        m_DataRefund._AddTable(strFilter, "tOrder", "ID")

        ' The Boolean result is ignored; the next line relies on the manager this call creates.
        Call PrepareDatasetRefund(m_DataRefund._DataSet)

        ' Binds to table 0, which is the table just added.
        grdRefund.DataSource = m_clsDataManagerRefund.p_DataSet.Tables(0)

        ' Applies the column settings registered in PrepareDatasetRefund to the grid.
        m_clsDataManagerRefund.SetGridVisuals(grdRefund)
    End Sub

    Private Function PrepareDatasetRefund(ByVal ds As DataSet) As Boolean

        Dim res As Boolean = False
        Dim strTableName As String = "tMoneyMove"
        Try
            If Not m_clsDataManagerRefund Is Nothing Then
                m_clsDataManagerRefund.Dispose()
            End If
            ' A fresh manager per reload; the previous one is disposed first so it does not keep
            ' the old DataSet.
            m_clsDataManagerRefund = clsManageData.GetNewManager(strTableName)

            If Not m_clsDataManagerRefund Is Nothing Then

                m_clsDataManagerRefund.p_DataSet = ds
                ' Hidden columns are passed False, width 0 and -1. Visible ones carry a width, an
                ' optional N2 format and a position: OrderNo 0, LinkedOrderNo 1, FullName 2,
                ' Street 3, dVAT 4, dFinalTotal 5. dTotalIncVAT is captioned Total but stays
                ' hidden.
                m_clsDataManagerRefund.AddColumn("ID", enumDataType.DecimalType, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerRefund.AddColumn("CustomerContactID", enumDataType.DecimalType, "CustomerContactID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerRefund.AddColumn("OrderNo", enumDataType.StringType, "Order#", True, 90, "", 0, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerRefund.AddColumn("OrderDateNo", enumDataType.StringType, "OrderDateNo", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerRefund.AddColumn("dTotalExVAT", enumDataType.DecimalType, "dTotalExVAT", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerRefund.AddColumn("dTotalIncVAT", enumDataType.DecimalType, "Total", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerRefund.AddColumn("dVAT", enumDataType.DecimalType, "dVAT", True, 100, "N2", 4, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerRefund.AddColumn("dFinalTotal", enumDataType.DecimalType, "dFinalTotal", True, 100, "N2", 5, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerRefund.AddColumn("dtTime", enumDataType.DateTimeType, "dtTime", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerRefund.AddColumn("FullName", enumDataType.StringType, "FullName", True, 180, "", 2, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerRefund.AddColumn("Street", enumDataType.StringType, "Street", True, 100, "", 3, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerRefund.AddColumn("LinkedOrderNo", enumDataType.StringType, "Linked Order#", True, 130, "", 1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerRefund.AddColumn("dtAcceptTime", enumDataType.DateTimeType, "dtAcceptTime", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                grdRefund.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.Color.AliceBlue

                res = True
            End If

        Catch ex As Exception
            ' On any error the message is shown and False is returned, leaving the manager as far
            ' as it got.
            MsgBox(ex.Message & vbCrLf & "init fail.", vbCritical, "")
        End Try
        Return res
    End Function

    Private Sub InitTableMoneyMove()

        Dim strFilter As String = ""
        Dim strStatusFilter As String = ""

        grdMoneyMove.DataSource = Nothing

        If Not m_DataMoneyMove Is Nothing Then
            m_DataMoneyMove.Dispose()
        End If
        m_DataMoneyMove = New clsData()

        ' Lists today's stand-alone moves. The amount comes from a derived table that sums
        ' tMoneyMoveDetail per MoneyMoveID: details of 20.00 and 5.00 on one move show as 25.00,
        ' and a move without details shows a null Amount. tPersonSupplier is joined, but none of
        ' its columns are selected.
        strFilter = "   SELECT tMoneyMoveStandAlone.ID, tMoneyMoveStandAlone.iNumber, tMoneyMoveStandAlone.OrderDateNo, " & _
                    "         tMoneyMoveStandAlone.sNote, tMoneyMoveDetail.dAmount, tUser.UserName, tMoneyMoveStandAlone.dtTime " & _
                    "     FROM tMoneyMoveStandAlone " & _
                    "   Left Join tUser ON tUser.ID = tMoneyMoveStandAlone.UserID " & _
                    "   Left Join tPersonSupplier ON tPersonSupplier.ID = tMoneyMoveStandAlone.PersonSupplierID " & _
                    "    " & _
                    "   Left Join (select sum(tMoneyMoveDetail.dAmount) dAmount, tMoneyMoveDetail.MoneyMoveID " & _
                    "                from tMoneyMoveDetail " & _
                    "               group by tMoneyMoveDetail.MoneyMoveID )  " & _
                    "        tMoneyMoveDetail ON tMoneyMoveDetail.MoneyMoveID = tMoneyMoveStandAlone.MoneyMoveID  " & _
                    "   " & _
                    "   WHERE tMoneyMoveStandAlone.OrderDateNo = " & _OrderDateNo.ToString() & " " & _
                    " " & strStatusFilter & " " & _
                    "  ORDER BY tMoneyMoveStandAlone.iNumber  "

        ' Stored under the name "tMoneyMoveStandAlone", keyed on ID, and bound as table 0 below.
        m_DataMoneyMove._AddTable(strFilter, "tMoneyMoveStandAlone", "ID")

        Call PrepareDatasetMoneyMove(m_DataMoneyMove._DataSet)

        grdMoneyMove.DataSource = m_clsDataManagerMoneyMove.p_DataSet.Tables(0)

        m_clsDataManagerMoneyMove.SetGridVisuals(grdMoneyMove)
    End Sub

    Private Function PrepareDatasetMoneyMove(ByVal ds As DataSet) As Boolean

        Dim res As Boolean = False
        Dim strTableName As String = "tMoneyMoveStandAlone"
        Try
            If Not m_clsDataManagerMoneyMove Is Nothing Then
                m_clsDataManagerMoneyMove.Dispose()
            End If
            m_clsDataManagerMoneyMove = clsManageData.GetNewManager(strTableName)

            If Not m_clsDataManagerMoneyMove Is Nothing Then

                m_clsDataManagerMoneyMove.p_DataSet = ds
                m_clsDataManagerMoneyMove.AddColumn("ID", enumDataType.DecimalType, "ID", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                ' Visible order is Move # 0, Time 1 (shown as HH:mm), User Name 2, Amount 3 and
                ' Note 4; ID and OrderDateNo stay hidden.
                m_clsDataManagerMoneyMove.AddColumn("iNumber", enumDataType.StringType, "Move #", True, 90, "", 0, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerMoneyMove.AddColumn("OrderDateNo", enumDataType.StringType, "OrderDateNo", False, 0, "", -1, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerMoneyMove.AddColumn("sNote", enumDataType.StringType, "Note", True, 250, "", 4, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerMoneyMove.AddColumn("dAmount", enumDataType.DecimalType, "Amount", True, 100, "N2", 3, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerMoneyMove.AddColumn("UserName", enumDataType.StringType, "User Name", True, 120, "", 2, DataGridViewContentAlignment.MiddleLeft)
                m_clsDataManagerMoneyMove.AddColumn("dtTime", enumDataType.DateTimeType, "Time", True, 80, "HH:mm", 1, DataGridViewContentAlignment.MiddleLeft)
                grdMoneyMove.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.Color.AliceBlue

                res = True
            End If

        Catch ex As Exception
            ' As in PrepareDatasetRefund, errors are shown and the function returns False.
            MsgBox(ex.Message & vbCrLf & "init fail.", vbCritical, "")
        End Try
        Return res
    End Function

    ''' <summary>
    ''' Builds a new refund order from the rows the line dialog returned, then a money move linking
    ''' it to OrderID and one payment detail for the summed total. It returns True only after all of
    ''' these writes.
    ''' </summary>
    Private Function CreateOrder(ByVal OrderID As Decimal, ByVal SelectedData As clsData, ByVal UserID As Decimal, ByVal iPaymentType As enumPaymentType) As Boolean
        Try
            Dim db As New BrabeLioDataContext(g_strConnectionString)

            Dim o As tOrder

            ' FirstOrDefault yields Nothing for an unknown ID, which skips every write and returns
            ' False.
            Dim oSourceOrder As tOrder = (From t In db.tOrders Where t.ID = OrderID).FirstOrDefault()

            If Not oSourceOrder Is Nothing Then
                'napravi order
                o = New tOrder
                o.sComments = ""
                o.dtTime = Now()
                o.UserID = UserID
                ' Reads today's date number again rather than using _OrderDateNo; a value of 0 or
                ' less writes nothing and returns False.
                o.OrderDateNo = g_GetTodaysOrderDateNo()

                If o.OrderDateNo > 0 Then

                    o.OrderNo = g_GetNextOrderNo()
                    o.CustomerContactID = oSourceOrder.CustomerContactID
                    o.dDiscount = 0
                    o.IsPaid = True 'ok
                    o.sComments = ""
                    ' Mode 1 is the value InitTableRefund selects on, so only orders written here
                    ' show in the refund grid.
                    o.iOrderMode = 1 'refund
                    o.OrderTypeID = oSourceOrder.OrderTypeID
                    db.tOrders.InsertOnSubmit(o)
                    ' Submitted first so o.ID is assigned before the lines reference it. The
                    ' totals are still unset at this point; they are assigned later on the tracked
                    ' object and saved by the submit after the money move is queued.
                    db.SubmitChanges()

                    'napravi orderline
                    Dim ol As tOrderLine
                    Dim dTotal As Decimal = 0
                    Dim iOrder As Integer = 1


                    Dim lstVAT As List(Of tOLVAT)
                    Dim currVAT As tOLVAT
                    Dim newMove As tMoneyMove = Nothing
                    Dim newMoveDetail As tMoneyMoveDetail
                    Dim dTotalInclVAT As Decimal = 0
                    Dim dTotalExclVAT As Decimal = 0
                    Dim dTotalVAT As Decimal = 0
                    Dim drLine As System.Data.DataRow
                    Dim enRows As IEnumerator
                    Dim enVAT As List(Of tOLVAT).Enumerator

                    ' Walks table 0 of the selection data, which must supply dPiece, dTotal,
                    ' TaxTableID, dItemPrice, FoodID and IsMultiQty.
                    enRows = SelectedData._DataSet.Tables(0).Rows.GetEnumerator
                    While enRows.MoveNext
                        lstVAT = Nothing
                        drLine = enRows.Current

                        ol = New tOrderLine

                        ol.dPiece = g_GetFieldDecimal(drLine("dPiece"))
                        ' Both branches run the same steps.
                        If g_iPostCodeCountry = enumPostCodeCountry.USA Then
                            ol.dTotal = g_GetFieldDecimal(drLine("dTotal"))
                            ol.dVAT = 0

                            ' dPrice is derived from whatever ol.dVAT holds after this call. For
                            ' example, a total of 10.00 with dVAT 0.80 gives dPrice 9.20, and with
                            ' dVAT still 0 dPrice equals the total.
                            lstVAT = g_TaxTable_Array._GetCreateVATRowsFromTotal(ol.dTotal, ol.dVAT, g_GetFieldDecimal(drLine("TaxTableID")))
                            ol.dPrice = ol.dTotal - ol.dVAT
                        Else
                            ol.dTotal = g_GetFieldDecimal(drLine("dTotal"))
                            ol.dVAT = 0

                            lstVAT = g_TaxTable_Array._GetCreateVATRowsFromTotal(ol.dTotal, ol.dVAT, g_GetFieldDecimal(drLine("TaxTableID")))
                            ol.dPrice = ol.dTotal - ol.dVAT
                        End If

                        ' Running sums across lines: lines of 10.00/0.80 and 5.00/0.40 give VAT
                        ' 1.20, ex-VAT 13.80 and inc-VAT 15.00.
                        dTotalVAT += ol.dVAT
                        dTotalExclVAT += ol.dPrice
                        dTotalInclVAT += ol.dTotal

                        ol.dItemPrice = g_GetFieldDecimal(drLine("dItemPrice"))
                        ol.FoodID = g_GetFieldDecimal(drLine("FoodID"))
                        ol.iOrder = iOrder
                        ol.iPartNo = 0
                        ol.IsFixedPrice = True
                        ol.IsMultiQty = g_GetFieldBoolean(drLine("IsMultiQty"))
                        ol.sNote = ""
                        ol.OrderID = o.ID
                        db.tOrderLines.InsertOnSubmit(ol)
                        ' Submitted per line so ol.ID exists before the VAT rows below are pointed
                        ' at it.
                        db.SubmitChanges()
                        ' The VAT rows are only queued here; they are written by the next
                        ' SubmitChanges, either the next line's or the money move's.
                        If Not lstVAT Is Nothing AndAlso lstVAT.Count > 0 Then
                            enVAT = lstVAT.GetEnumerator
                            While enVAT.MoveNext
                                currVAT = enVAT.Current
                                currVAT.OrderLineID = ol.ID
                                db.tOLVATs.InsertOnSubmit(currVAT)
                            End While
                        End If
                        iOrder += 1
                    End While

                    ' dFinalTotal equals the inc-VAT total because dDiscount was set to 0.
                    o.dTotalExVAT = dTotalExclVAT
                    o.dVAT = dTotalVAT
                    o.dTotalIncVAT = dTotalInclVAT
                    o.dFinalTotal = dTotalInclVAT
                    newMove = New tMoneyMove
                    newMove.OrderID = o.ID
                    ' LinkOrderID keeps the refunded order, which the refund grid shows as Linked
                    ' Order#.
                    newMove.LinkOrderID = OrderID

                    db.tMoneyMoves.InsertOnSubmit(newMove)
                    ' Writes the order totals, any pending VAT rows and the move together, and
                    ' assigns newMove.ID for the detail.
                    db.SubmitChanges()

                    newMoveDetail = New tMoneyMoveDetail
                    newMoveDetail.MoneyMoveID = newMove.ID
                    newMoveDetail.iType = iPaymentType
                    ' The amount is the positive inc-VAT sum, paid with the type chosen in the
                    ' payment dialog; dFactor is -1 here as in CreateAdjustment.
                    newMoveDetail.dAmount = dTotalInclVAT
                    newMoveDetail.dChange = 0
                    newMoveDetail.sCreditCardNo = ""
                    newMoveDetail.GiftCardID = Nothing
                    newMoveDetail.dFactor = -1
                    db.tMoneyMoveDetails.InsertOnSubmit(newMoveDetail)
                    db.SubmitChanges()

                    ' True is reached only after the last submit succeeds.
                    Return True
                End If
            End If

        Catch ex As Exception
            g_ErrorMessage("creating refund", ex.Message, "Attention", False)
        End Try

        ' Any exception ends here after its message. Each SubmitChanges above has already written
        ' its rows.
        Return False
    End Function

    ''' <summary>
    ''' Records a cash money move of dAmount that is not tied to an order, with a stand-alone row
    ''' carrying the supplier, note, user and form date number, which is what InitTableMoneyMove
    ''' lists.
    ''' </summary>
    Private Function CreateAdjustment(ByVal SupplierID As Decimal, ByVal sNote As String, ByVal dAmount As Decimal, ByVal UserID As Decimal) As Boolean
        Try

            Dim newMove As tMoneyMove = Nothing
            Dim newMoveDetail As tMoneyMoveDetail
            Dim newMoveAdj As tMoneyMoveStandAlone

            Dim db As New BrabeLioDataContext(g_strConnectionString)

            newMove = New tMoneyMove
            db.tMoneyMoves.InsertOnSubmit(newMove)
            ' The empty move is committed alone so its generated ID can be set on both the detail
            ' and the stand-alone row.
            db.SubmitChanges()

            newMoveDetail = New tMoneyMoveDetail
            newMoveDetail.MoneyMoveID = newMove.ID
            newMoveDetail.iType = enumPaymentType.Cash
            newMoveDetail.dAmount = dAmount
            newMoveDetail.dChange = 0
            newMoveDetail.sCreditCardNo = ""
            newMoveDetail.GiftCardID = Nothing
            newMoveDetail.dFactor = -1
            ' Queued only; the detail and the stand-alone row are written together by the final
            ' SubmitChanges.
            db.tMoneyMoveDetails.InsertOnSubmit(newMoveDetail)

            newMoveAdj = New tMoneyMoveStandAlone
            newMoveAdj.dtTime = Now
            ' The running number shown as Move # in the grid, converted with CInt.
            newMoveAdj.iNumber = CInt(g_GetNextMoneyMove())
            newMoveAdj.MoneyMoveID = newMove.ID
            ' Uses the form's date number, so the new row matches the filter of the grid reloaded
            ' after this call.
            newMoveAdj.OrderDateNo = _OrderDateNo
            newMoveAdj.PersonSupplierID = SupplierID
            newMoveAdj.sNote = sNote
            newMoveAdj.UserID = UserID
            db.tMoneyMoveStandAlones.InsertOnSubmit(newMoveAdj)
            db.SubmitChanges()

            Return True

        Catch ex As Exception
            ' On error the bare move from the first submit is already stored, and False is
            ' returned after the message.
            g_ErrorMessage("creating adjustment", ex.Message, "Attention", False)
        End Try

        Return False
    End Function
End Class
