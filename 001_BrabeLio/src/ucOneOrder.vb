' A user control that shows one order as a list of purchased items above a bottom bar of buttons,
' a paid toggle, a group-mode toggle and a total label. _LoadOneOrder and _ReLoadOneOrder create
' the clsItemPurchasedList on first use, bind it to an order ID and fill the order fields. The
' Resize handler then lays out the bar and refreshes the list. _LoadOneOrder also sets the toggle
' states and enables the control only for a positive order ID. Toggling Enabled drives the bar's
' visibility through the EnabledChanged handler.
Imports System.ComponentModel

Imports XTools

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ucOneOrder
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base class is disposed even if disposing the component container
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucOneOrder))
        Me.btnLeft = New System.Windows.Forms.Button()
        Me.btnRight = New System.Windows.Forms.Button()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.btnCalculation = New System.Windows.Forms.Button()
        Me.chkPaid = New System.Windows.Forms.CheckBox()
        Me.chkGroupMode = New System.Windows.Forms.CheckBox()
        Me.btnSelectWithNumber = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnLeft
        '
        Me.btnLeft.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnLeft.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLeft.Image = CType(resources.GetObject("btnLeft.Image"), System.Drawing.Image)
        Me.btnLeft.Location = New System.Drawing.Point(0, 408)
        Me.btnLeft.Name = "btnLeft"
        Me.btnLeft.Size = New System.Drawing.Size(35, 36)
        Me.btnLeft.TabIndex = 0
        Me.btnLeft.UseVisualStyleBackColor = True
        '
        'btnRight
        '
        Me.btnRight.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnRight.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRight.Image = CType(resources.GetObject("btnRight.Image"), System.Drawing.Image)
        Me.btnRight.Location = New System.Drawing.Point(312, 408)
        Me.btnRight.Name = "btnRight"
        Me.btnRight.Size = New System.Drawing.Size(35, 36)
        Me.btnRight.TabIndex = 0
        Me.btnRight.UseVisualStyleBackColor = True
        '
        'lblTotal
        '
        Me.lblTotal.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.Location = New System.Drawing.Point(48, 405)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(64, 36)
        Me.lblTotal.TabIndex = 1
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCalculation
        '
        Me.btnCalculation.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnCalculation.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCalculation.Image = CType(resources.GetObject("btnCalculation.Image"), System.Drawing.Image)
        Me.btnCalculation.Location = New System.Drawing.Point(256, 408)
        Me.btnCalculation.Name = "btnCalculation"
        Me.btnCalculation.Size = New System.Drawing.Size(55, 36)
        Me.btnCalculation.TabIndex = 0
        Me.btnCalculation.UseVisualStyleBackColor = True
        '
        'chkPaid
        '
        Me.chkPaid.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkPaid.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkPaid.Location = New System.Drawing.Point(184, 408)
        Me.chkPaid.Name = "chkPaid"
        Me.chkPaid.Size = New System.Drawing.Size(71, 36)
        Me.chkPaid.TabIndex = 77
        Me.chkPaid.Text = "CheckBox1"
        Me.chkPaid.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkPaid.UseVisualStyleBackColor = True
        '
        'chkGroupMode
        '
        Me.chkGroupMode.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkGroupMode.Font = New System.Drawing.Font("Arial Black", 17.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.chkGroupMode.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.chkGroupMode.Location = New System.Drawing.Point(114, 408)
        Me.chkGroupMode.Name = "chkGroupMode"
        Me.chkGroupMode.Size = New System.Drawing.Size(35, 36)
        Me.chkGroupMode.TabIndex = 77
        Me.chkGroupMode.Text = "G"
        Me.chkGroupMode.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.chkGroupMode.UseVisualStyleBackColor = True
        '
        'btnSelectWithNumber
        '
        Me.btnSelectWithNumber.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnSelectWithNumber.Font = New System.Drawing.Font("Arial Black", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectWithNumber.Location = New System.Drawing.Point(149, 408)
        Me.btnSelectWithNumber.Name = "btnSelectWithNumber"
        Me.btnSelectWithNumber.Size = New System.Drawing.Size(35, 36)
        Me.btnSelectWithNumber.TabIndex = 0
        Me.btnSelectWithNumber.Text = "1"
        Me.btnSelectWithNumber.UseVisualStyleBackColor = True
        '
        'ucOneOrder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkGroupMode)
        Me.Controls.Add(Me.chkPaid)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.btnCalculation)
        Me.Controls.Add(Me.btnRight)
        Me.Controls.Add(Me.btnSelectWithNumber)
        Me.Controls.Add(Me.btnLeft)
        Me.Name = "ucOneOrder"
        Me.Size = New System.Drawing.Size(347, 444)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnLeft As System.Windows.Forms.Button
    Friend WithEvents btnRight As System.Windows.Forms.Button
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents btnCalculation As System.Windows.Forms.Button
    Friend WithEvents chkPaid As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupMode As System.Windows.Forms.CheckBox
    Friend WithEvents btnSelectWithNumber As System.Windows.Forms.Button

    ''' <summary>
    ''' Stays Nothing until _LoadOneOrder or _ReLoadOneOrder creates it, so Resize, _Total and _Text
    ''' each check it before use.
    ''' </summary>
    Public _ItemPurchasedList As clsItemPurchasedList = Nothing
    Public Event _Item_Click As _OrderClick  '2010-03-31
    Public Event _AddFoodByNumber_Click As _AddFoodByNumberClick

    Public _StartingSizeCildren As Size = New Size(0, 0)
    Public _OrderID As Decimal = 0
    Public _OrderNo As Decimal = 0
    Public _OrderDateNo As Decimal = 0
    ''' <summary>
    ''' Copied from g_ControlDistance when the control is constructed, and used as the margin in the
    ''' Resize layout.
    ''' </summary>
    Public _ControlDistance As Integer = g_ControlDistance
    Public _iTopOfButtons As Integer = 0
    Public _dtAcceptTime As Date? = Nothing
    Public _IsPaid As Boolean
    Public _OrderStatus As enumOrderStatus
    Public _OrderTypeID As Decimal
    Public _OrderTypeDescription As String = ""
    Public _OrderDestination As enumOrderDestination
    Public _dDiscount As Decimal = 0.0
    Public _dForceDiscount As Decimal = -1.0
    ''' <summary>
    ''' True only from after FillOrderData to the end of _LoadOneOrder, which covers the code-driven
    ''' changes to chkPaid and chkGroupMode.
    ''' </summary>
    Private m_bInitControls As Boolean = False
    ''' <summary>
    ''' Looked up once from the full type name, and used with string indexes 1, 2 and 3 in _Text to
    ''' fetch translated labels.
    ''' </summary>
    Private m_LanguageFormID As Decimal = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
    Private m_bOrderTypeChanging As Boolean = False

    Public _dtTime As Date? = Nothing
    Public _TableID As Decimal = 0
    Public _TableDescr As String = ""
    Public _iGRec As Integer = 0

    ''' <summary>
    ''' Returns 0 when there is no list, when its DataSet has no tables, or when anything throws, so
    ''' callers never see an exception from here.
    ''' </summary>
    Public ReadOnly Property _Total() As Decimal
        Get
            Try
                If _ItemPurchasedList IsNot Nothing Then
                    If _ItemPurchasedList._Data._DataSet.Tables.Count > 0 Then
                        Return _ItemPurchasedList._Total
                    End If
                End If
            Catch ex As Exception
            End Try
            Return 0
        End Get
    End Property
    ''' <summary>
    ''' Builds a multi-line summary: the total first, then one line per row of tOrderLine,
    ''' tOrderLineSpecial and tOrderLineCreditCardFee, in that order. For example, a tOrderLine row
    ''' for group "Pizza", food "Margherita" with dTotal 8.5 adds "Pizza " joined to "Margherita
    ''' (8.50)", and a total of 1234.5 shows as "1,234.50". On an error it shows a message and
    ''' returns the text built so far.
    ''' </summary>
    Public ReadOnly Property _Text() As String
        Get
            Dim sText As String = ""

            Try
                If _ItemPurchasedList IsNot Nothing Then
                    If _ItemPurchasedList._Data._DataSet.Tables.Count > 0 Then
                        sText = sText & g_GetStringWithLineFeed("", g_cLanguage._GetStringByControlID(m_LanguageFormID, 1, "TOTAL") & " : " & _ItemPurchasedList._Total.ToString("#,###,##0.00"))
                        If _ItemPurchasedList._Data._DataSet.Tables("tOrderLine").Rows.Count > 0 Then
                            For Each row As DataRow In _ItemPurchasedList._Data._DataSet.Tables("tOrderLine").Rows
                                sText = sText & g_GetStringWithLineFeed(g_GetFieldText(row("FoodGroupDescr"), "") & " ", g_GetFieldText(row("FoodDescr"), "") & "  " + "(" + g_GetFieldDecimal(row("dTotal")).ToString("0.00") & ")")
                            Next
                        End If
                        If _ItemPurchasedList._Data._DataSet.Tables("tOrderLineSpecial").Rows.Count > 0 Then
                            For Each row As DataRow In _ItemPurchasedList._Data._DataSet.Tables("tOrderLineSpecial").Rows
                                sText = sText + g_GetStringWithLineFeed(g_cLanguage._GetStringByControlID(m_LanguageFormID, 2, "Delivery Fee") & ": ", g_GetFieldText(row("FoodDescr"), "") & "  " + "(" + g_GetFieldDecimal(row("dTotal")).ToString("0.00") & ")")
                            Next
                        End If
                        If _ItemPurchasedList._Data._DataSet.Tables("tOrderLineCreditCardFee").Rows.Count > 0 Then
                            For Each row As DataRow In _ItemPurchasedList._Data._DataSet.Tables("tOrderLineCreditCardFee").Rows
                                sText = sText + g_GetStringWithLineFeed(g_cLanguage._GetStringByControlID(m_LanguageFormID, 3, "Credit Card Fee") & ": ", g_GetFieldText(row("FoodDescr"), "") & "  " + "(" + g_GetFieldDecimal(row("dTotal")).ToString("0.00") & ")")
                            Next
                        End If

                    End If
                End If
            Catch ex As Exception
                g_ErrorMessage("getting order string", ex.Message, "Attention", True)
            End Try

            Return sText
        End Get
    End Property

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Hides the whole bar when the control is disabled. chkPaid also stays hidden in POS mode, and
    ''' chkGroupMode unless auto-grouping is switched on globally.
    ''' </summary>
    Private Sub ucOneOrder_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        btnLeft.Visible = Me.Enabled
        btnRight.Visible = Me.Enabled
        btnCalculation.Visible = Me.Enabled
        chkPaid.Visible = Me.Enabled AndAlso (g_bPOSMode = False)
        chkGroupMode.Visible = Me.Enabled AndAlso g_bAutoGroupItemPurchased
        lblTotal.Visible = Me.Enabled
        btnSelectWithNumber.Visible = Me.Enabled
    End Sub

    Private Sub ucOneOrder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub


    ''' <summary>
    ''' Lays out the bar only once a list exists. With the designer size 347 x 444, btnLeft gets
    ''' CInt(34.7) = 35, raised to the 40 minimum, btnCalculation gets 42, raised to 50, and
    ''' chkGroupMode gets 31, raised to 35. With a _ControlDistance of 2, the buttons' top would be
    ''' 444 - 36 - 4 = 404.
    ''' </summary>
    Private Sub ucOneOrder_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        If _ItemPurchasedList IsNot Nothing Then
            _iTopOfButtons = Me.Height - btnLeft.Height - _ControlDistance * 2
            btnLeft.Top = _iTopOfButtons
            btnRight.Top = _iTopOfButtons
            btnCalculation.Top = _iTopOfButtons
            lblTotal.Top = _iTopOfButtons

            btnLeft.Width = CInt(Me.Width * 0.1)
            If btnLeft.Width > 100 Then btnLeft.Width = 100
            If btnLeft.Width < 40 Then btnLeft.Width = 40

            btnCalculation.Width = CInt(Me.Width * 0.12)
            If btnCalculation.Width > 100 Then btnCalculation.Width = 100
            If btnCalculation.Width < 50 Then btnCalculation.Width = 50
            chkGroupMode.Width = CInt(Me.Width * 0.09)
            If chkGroupMode.Width > 80 Then chkGroupMode.Width = 80
            If chkGroupMode.Width < 35 Then chkGroupMode.Width = 35

            btnSelectWithNumber.Width = chkGroupMode.Width
            btnRight.Width = btnLeft.Width

            btnLeft.Left = _ControlDistance
            ' The right margin is twice _ControlDistance, while the left margin is once.
            btnRight.Left = Me.Width - (btnRight.Width + _ControlDistance * 2)

            lblTotal.Left = btnLeft.Right + _ControlDistance

            lblTotal.Height = btnLeft.Height

            btnCalculation.Left = btnRight.Left - (btnCalculation.Width + 2)

            ' In POS mode chkPaid is hidden, so btnSelectWithNumber sits directly left of
            ' btnCalculation; otherwise chkPaid takes that slot and the number button moves one
            ' place further left.
            If g_bPOSMode = True Then
                btnSelectWithNumber.Left = btnCalculation.Left - (btnSelectWithNumber.Width + 2)
            Else
                chkPaid.Left = btnCalculation.Left - (chkPaid.Width + 2)
                chkPaid.Top = btnCalculation.Top
                btnSelectWithNumber.Left = chkPaid.Left - (btnSelectWithNumber.Width + 2)
            End If

            btnSelectWithNumber.Top = btnCalculation.Top
            ' The group toggle is placed last because its left edge bounds the width of lblTotal.
            chkGroupMode.Left = btnSelectWithNumber.Left - (chkGroupMode.Width + 2)
            chkGroupMode.Top = btnCalculation.Top

            ' The total label fills the space from its left edge to chkGroupMode, less a 4
            ' pixel gap.
            lblTotal.Width = chkGroupMode.Left - lblTotal.Left - 4

            ' The list is refreshed only after the bar is placed, and _EnableControls runs after
            ' the refresh.
            _ItemPurchasedList._RefreshList(_OrderID, False)

            _EnableControls()
        End If
    End Sub

    ''' <summary>
    ''' Order of steps: create or reuse the list, bind it to OrderID, store _OrderID, lay out, fill
    ''' the order fields, then set the toggle states inside the m_bInitControls window.
    ''' </summary>
    Public Sub _LoadOneOrder(ByVal OrderID As Decimal)

        If _ItemPurchasedList Is Nothing Then
            _ItemPurchasedList = New clsItemPurchasedList
            _ItemPurchasedList._Parent = Me
            _ItemPurchasedList._TextAlign = ContentAlignment.MiddleLeft
            _ItemPurchasedList._StartingSizeCildren.Width = g_OrderItemPurchasedButtonWidth
            _ItemPurchasedList._StartingSizeCildren.Height = g_OrderItemPurchasedButtonHeight
        Else
        End If
        ' The children's starting X is reset to 0 on every load, not only when the list is
        ' created.
        _ItemPurchasedList._StartingPositionChildren.X = 0
        _ItemPurchasedList._InitList(OrderID)

        _OrderID = OrderID

        ' Calls the Resize handler directly so the layout and list refresh happen even when the
        ' size has not changed.
        ucOneOrder_Resize(Me, Nothing)

        FillOrderData()
        m_bInitControls = True

        ' An OrderID of zero or less leaves the control disabled, and the EnabledChanged handler
        ' then hides the bar.
        If OrderID > 0 Then

            chkPaid.Checked = _IsPaid

            ' Called explicitly because setting Checked to its current value raises no
            ' CheckedChanged event.
            chkPaid_CheckedChanged(Me, Nothing)
            ' chkPaid is enabled when the status is Cash, On_hold, Preparing or Processed, and
            ' disabled for every other status.
            chkPaid.Enabled = Not ((_OrderStatus <> enumOrderStatus.Cash) AndAlso (_OrderStatus <> enumOrderStatus.On_hold) AndAlso (_OrderStatus <> enumOrderStatus.Preparing)) OrElse (_OrderStatus = enumOrderStatus.Processed)

            g_MessageProcessor._MainWindow._EnableOrderControls()

            ' The toggle shows the inverse of _bSkipAutoGroup, and its handler is invoked directly
            ' for the same reason as chkPaid.
            chkGroupMode.Checked = Not _ItemPurchasedList._bSkipAutoGroup
            chkGroupMode.Visible = Me.Enabled AndAlso g_bAutoGroupItemPurchased
            chkGroupMode_CheckedChanged(Me, Nothing)
            Me.Enabled = True
        Else
            Me.Enabled = False
        End If
        m_bInitControls = False
    End Sub

    ''' <summary>
    ''' Optionally writes the total to the database first, then rebinds the list to the stored
    ''' _OrderID and refreshes the label, order fields and enabled states without changing Enabled
    ''' itself.
    ''' </summary>
    Public Sub _ReLoadOneOrder(Optional bUpdateTotalInDB As Boolean = True)

        If bUpdateTotalInDB = True Then
            _UpdateTotalInDB()
        End If

        If _ItemPurchasedList Is Nothing Then
            _ItemPurchasedList = New clsItemPurchasedList
            _ItemPurchasedList._Parent = Me
            _ItemPurchasedList._StartingSizeCildren.Width = g_OrderItemPurchasedButtonWidth
            _ItemPurchasedList._StartingSizeCildren.Height = g_OrderItemPurchasedButtonHeight
        Else
        End If
        _ItemPurchasedList._StartingPositionChildren.X = 0
        _ItemPurchasedList._InitList(_OrderID)

        ' Formatted with two decimals, so a total of 12.5 shows as "12.50".
        lblTotal.Text = _ItemPurchasedList._Total.ToString("0.00")

        FillOrderData()

        _EnableControls()

        g_MessageProcessor._MainWindow._EnableOrderControls()

    End Sub

    ''' <summary>
    ''' Maps a food button and an optional variation onto the full overload. Without a variation, it
    ''' passes 0 for the variation ID, price and piece count and an empty description. The
    ''' multi-quantity flag is true only when the item type is MultiQty.
    ''' </summary>
    Public Function _Add_CreateItem(uItem As ucItemFood, Variation As clsFoodVariation) As ucItemPurchased

        If Variation IsNot Nothing Then
            Return _Add_CreateItem(uItem._ID, uItem._dVAT, uItem._Descr, uItem._ParentGroupList._Descr, Variation._ID, Variation._dPrice, Variation._iPiece, Variation._VariationDescr, 0, Nothing, False, (uItem._iType = ucItemFood.enumFoodType.MultiQty), uItem._dQuantity, uItem._dFreeEvery, uItem._dFreeQty, uItem._hasQtyAvailability, uItem._TaxTableID)
        Else
            Return _Add_CreateItem(uItem._ID, uItem._dVAT, uItem._Descr, uItem._ParentGroupList._Descr, 0, 0, 0, "", 0, Nothing, False, (uItem._iType = ucItemFood.enumFoodType.MultiQty), uItem._dQuantity, uItem._dFreeEvery, uItem._dFreeQty, uItem._hasQtyAvailability, uItem._TaxTableID)
        End If


    End Function

End Class
