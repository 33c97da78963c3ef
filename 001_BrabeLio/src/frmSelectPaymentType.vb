' Offers two credit card choices, one without fees and one carrying a fee read from the database
' parameter CreditCardFee, as buttons stacked beside the cursor. Load sizes the layout from the
' cancel button, reads the fee, builds the buttons and then positions the form, so the final
' height is used for placement. A click sets _OK and closes, and the fee button also copies the
' fee into _decFees; Cancel closes with _OK False.
Imports System.Windows.Forms

Public Class frmSelectPaymentType
    Public _OK As Boolean = False
    Public _decFees As Decimal
    Public _PaymentMethodDescr As String = ""
    Public _ControlDistance As Integer = g_ControlDistance
    Public _StartingPositionChildren As Point = New Point(0, 0)
    Public _StartingSizeCildren As Size = New Size(0, 0)
    Public _ListSize As Size
    Public _ChildButtonWidth As Integer
    Public _ChildButtonHeight As Integer
    Public _Children As List(Of ucItemFood) = Nothing

    Private m_Column As clsGroupList
    Private m_Height As Integer
    Private m_PosCursor As Point
    Public ReadOnly Property _Count As Integer
        Get
            If _Children IsNot Nothing Then Return _Children.Count
            Return 0
        End Get
    End Property
    ''' <summary>
    ''' Parsed fee; stays 0 when the parameter is missing or unparsable.
    ''' </summary>
    Private m_CreditCardFee As Decimal = 0
    Sub New(ByVal pos As Point)
        InitializeComponent()
        _ListSize = New Size(0, 0)
        _Children = New List(Of ucItemFood)
        m_PosCursor = pos
    End Sub
    Private Sub frmSelectPaymentType_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub
    ''' <summary>
    ''' The layout fields must be set before LoadTables because _AddItem reads the button size and
    ''' the base height m_Height, and FixPosition must come last to see the grown height.
    ''' </summary>
    Private Sub frmSelectPaymentType_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strCreditCardFee As String = "0.0"
        m_Height = Me.Height
        _StartingSizeCildren.Height = Me.btnCancel.Height
        _StartingSizeCildren.Width = Me.btnCancel.Width
        _StartingPositionChildren.X = 10
        _StartingPositionChildren.Y = 10
        _ListSize.Height = m_Height
        _ListSize.Width = _StartingSizeCildren.Width
        ' strCreditCardFee starts as "0.0", so if the lookup leaves it unchanged the fee parses to
        ' 0.
        g_DBParameter.GetDBParameter("CreditCardFee", strCreditCardFee, "0", False, False)
        Try
            ' Decimal.Parse follows the current culture; any failure falls back to a zero fee.
            m_CreditCardFee = Decimal.Parse(strCreditCardFee)
        Catch ex As Exception
            m_CreditCardFee = 0
        End Try
        LoadTables()
        FixPosition(m_PosCursor)
        g_SetIcon(Me)

    End Sub
    Private Sub frmSelectPaymentType_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate

    End Sub
    Private Sub Item_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim btn As ucItemBase = sender
        ' Only ID 1 carries a fee; choosing ID 0 leaves _decFees as it was, which is 0 unless the
        ' caller assigned it.
        If btn._ID = CDec(1) Then
            _decFees = m_CreditCardFee
        End If
        _OK = True

        Me.Close()

    End Sub
    Private Sub LoadTables()
        Try
            m_Column = New clsGroupList
            m_Column._ID = 1
            m_Column._DisplayStyle = enumDisplayChildrenStyle.Vertical
            m_Column._StartingPosition.X = 10
            m_Column._StartingPosition.Y = 10
            Dim ucIt As ucItemFood
            ucIt = _AddItem(0, "Credit Card No Fees")
            ' The label shows the fee with two decimals, so a fee of 2.5 reads "Credit Card
            ' (2.50)".
            ucIt = _AddItem(1, "Credit Card (" & m_CreditCardFee.ToString("##0.00") & ")")
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Stacks buttons the same way as the order type dialog, each 1.5 cancel-button heights below
    ''' the last, growing but never shrinking the form; on error it shows a message and returns what
    ''' was built, or Nothing.
    ''' </summary>
    Public Function _AddItem(ByVal iStat As Integer, sDescr As String) As ucItemFood
        Dim ucIt As ucItemFood = Nothing
        Try
            Dim iCount As Integer = _Count
            ucIt = New ucItemFood()
            ucIt._TabIndex = iCount + 1
            ucIt._ID = CDec(iStat)
            ucIt._Size = New Size(Me._StartingSizeCildren.Width, Me._StartingSizeCildren.Height)
            ucIt._ParentGroupList = Nothing
            ucIt._Location = New Point(Me._StartingPositionChildren.X,
                                        Me._StartingPositionChildren.Y + (iCount) * (Me._StartingSizeCildren.Height * 1.5))

            If Me.Height < (iCount + 1) * (Me._StartingSizeCildren.Height * 1.5) + m_Height Then
                Me.Height = (iCount + 1) * (Me._StartingSizeCildren.Height * 1.5) + m_Height
            End If
            ucIt._Descr = sDescr
            ucIt.Font = New Font(Me.btnCancel.Font.FontFamily, Me.btnCancel.Font.Size)
            ucIt._InitControl()
            _Children.Add(ucIt)
            Me.Controls.Add(ucIt)
            AddHandler ucIt.Click, AddressOf Item_Click
            ucIt.Visible = True
        Catch ex As Exception
            g_ErrorMessage("adding item", ex.Message, "Attention", True)

        End Try
        Return ucIt
    End Function

    ''' <summary>
    ''' Same placement as the order type dialog: vertically centred on the cursor, kept within the
    ''' working area, with a 10 px right margin.
    ''' </summary>
    Private Sub FixPosition(ByVal pos As Point)

        Me.StartPosition = FormStartPosition.Manual
        Me.Left = pos.X
        Me.Top = pos.Y - Me.Height * 0.5
        Dim iScreenWidth As Integer = Screen.PrimaryScreen.WorkingArea.Width
        Dim iScreenHeight As Integer = Screen.PrimaryScreen.WorkingArea.Height
        If Screen.PrimaryScreen.WorkingArea.Height < Me.Bottom + Me.btnCancel.Height Then
            Me.Top = Screen.PrimaryScreen.WorkingArea.Height - Me.Height - Me.btnCancel.Height
        End If
        If Me.Top < 0 Then Me.Top = 0
        If Screen.PrimaryScreen.WorkingArea.Width < Me.Right + 10 Then
            Me.Left = Screen.PrimaryScreen.WorkingArea.Width - Me.Width - 10
        End If

    End Sub
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        _OK = False
        Me.Close()
    End Sub
End Class
