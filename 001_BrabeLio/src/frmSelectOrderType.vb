''' <summary>
''' Shows a column of order-type buttons beside a screen point and reports which one was clicked.
''' The caller constructs it with the cursor position and the current order type ID, calls _Init,
''' then calls _AddItem once per choice, and each call stacks a button and grows the form. On load
''' the form is placed near the cursor. Clicking an item copies its values into the public result
''' fields, sets _OK and closes; Cancel closes with _OK False.
''' </summary>
Public Class frmSelectOrderType
    Inherits Form
    Public _OK As Boolean = False
    ''' <summary>
    ''' On input this is the active order type, whose button _AddItem tints; after a click it holds
    ''' the chosen item's ID.
    ''' </summary>
    Public _OrderTypeID As Decimal
    Public _OrderDestination As mainModule.enumOrderDestination
    Public _OrderTypeDescr As String = ""
    Public _OrderTypeIDList As String = ""
    Public _ControlDistance As Integer = g_ControlDistance
    Public _StartingPositionChildren As Point = New Point(0, 0)
    Public _StartingSizeCildren As Size = New Size(0, 0)
    Public _ListSize As Size
    Public _ChildButtonWidth As Integer
    Public _ChildButtonHeight As Integer
    Public _Children As List(Of clsSelectOrderTypeItem) = Nothing
    Public ReadOnly Property _Count As Integer
        Get
            If _Children IsNot Nothing Then Return _Children.Count
            Return 0
        End Get
    End Property

    Private m_Column As clsGroupList
    Private m_Height As Integer

    Private m_PosCursor As Point
    Private m_LanguageFormID As Decimal = 0
    Public _bPreselectGeneralCustomer As Boolean = False
    Sub New(ByVal pos As Point, ByVal OrderTypeID As Decimal)
        InitializeComponent()
        _ListSize = New Size(0, 0)
        _Children = New List(Of clsSelectOrderTypeItem)
        _OrderTypeID = OrderTypeID
        m_PosCursor = pos

    End Sub
    Public Class clsSelectOrderTypeItem
        Inherits ucItemBase
        Public _OrderDestination As mainModule.enumOrderDestination
        Public _bPreselectGeneralCustomer As Boolean = False
        Public _ListOfIDs As String = ""
    End Class

    Private Sub frmSelectOrderType_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
        g_cLanguage._ProcessForm(Me)
        FixPosition(m_PosCursor)
        g_SetIcon(Me)
    End Sub
    ''' <summary>
    ''' Wired by _AddItem to every item; the result fields only mean a choice when _OK is True,
    ''' because Cancel leaves them at their input values.
    ''' </summary>
    Private Sub Item_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim clsOrderType As clsSelectOrderTypeItem = sender
        _OK = True
        _OrderTypeID = clsOrderType._ID
        _OrderTypeDescr = clsOrderType._Descr
        _OrderDestination = clsOrderType._OrderDestination
        ' _AddItem never sets _ListOfIDs, so this stays empty unless the caller filled it on the
        ' returned item.
        _OrderTypeIDList = clsOrderType._ListOfIDs
        _bPreselectGeneralCustomer = clsOrderType._bPreselectGeneralCustomer
        Me.Close()

    End Sub
    ''' <summary>
    ''' Must run before _AddItem: it records the designer height as the base that rows are added to
    ''' and sizes buttons like the cancel button, otherwise items are zero-sized.
    ''' </summary>
    Public Sub _Init()
        m_Height = Me.Height
        _StartingSizeCildren.Height = Me.btnCancel.Height
        _StartingSizeCildren.Width = Me.btnCancel.Width
        _StartingPositionChildren.X = 10
        _StartingPositionChildren.Y = 10
        _ListSize.Height = m_Height
        _ListSize.Width = _StartingSizeCildren.Width
    End Sub
    Public Function _AddItem(ByVal decID As Decimal, sDescr As String, ByVal OrderDestination As mainModule.enumOrderDestination, ByVal bPreselectGeneralCustomer As Boolean, Optional ByVal iColor As System.Nullable(Of Color) = Nothing) As clsSelectOrderTypeItem
        Dim ucIt As clsSelectOrderTypeItem = Nothing
        Try
            Dim iCount As Integer = _Count
            ucIt = New clsSelectOrderTypeItem()
            ucIt._TabIndex = iCount + 1
            ucIt._ID = decID
            ucIt._Size = New Size(Me._StartingSizeCildren.Width, Me._StartingSizeCildren.Height)
            ' Rows are 1.5 button heights apart; with a 40 px button the items sit at Y 10, 70,
            ' 130, and fractional products are rounded to Integer.
            ucIt._Location = New Point(Me._StartingPositionChildren.X,
                                        Me._StartingPositionChildren.Y + (iCount) * (Me._StartingSizeCildren.Height * 1.5))

            ' Height only grows, to base plus one row per item; a base of 200 with three 40 px
            ' items gives 200 + 3 * 60 = 380.
            If Me.Height < (iCount + 1) * (Me._StartingSizeCildren.Height * 1.5) + m_Height Then
                Me.Height = (iCount + 1) * (Me._StartingSizeCildren.Height * 1.5) + m_Height
            End If
            ucIt._Descr = sDescr
            ucIt._OrderDestination = OrderDestination
            ucIt._bPreselectGeneralCustomer = bPreselectGeneralCustomer
            ucIt.Font = New Font(Me.btnCancel.Font.FontFamily, Me.btnCancel.Font.Size)
            ucIt._InitControl()
            If iColor.HasValue Then ucIt.BackColor = iColor.Value
            _Children.Add(ucIt)
            ' Runs after iColor is applied, so the active type's LightCyan overrides a custom
            ' colour; an ID of 0 is never highlighted.
            If _OrderTypeID > 0 AndAlso _OrderTypeID = decID Then
                ucIt.BackColor = Color.LightCyan
            End If

            Me.Controls.Add(ucIt)
            AddHandler ucIt.Click, AddressOf Item_Click
            ucIt.Visible = True
        Catch ex As Exception
            g_ErrorMessage("adding item", ex.Message, "Attention", True)

        End Try
        Return ucIt
    End Function

    ''' <summary>
    ''' Uses the height at load time, so items added before then are counted: left edge at the
    ''' cursor X, vertically centred on the cursor Y, lifted if the bottom plus a cancel-button
    ''' height passes the working area, clamped to the top, and moved left to keep a 10 px right
    ''' margin.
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
