' A popup that lists web stores as clickable item controls stacked in a column and reports which
' one the user picked. The caller builds it with a screen point, calls _Init, then calls _AddItem
' once per store, then shows the form. _Init must come first, because _AddItem sizes and spaces
' items from the values it captures. Clicking an item sets _OK, _WebStoreNo and _WebStoreDescr and
' closes the form. Cancel leaves _OK False.
Imports System.Math

Public Class frmSelectWebStore

    Public Class clsSelectWebStoreItem
        Inherits ucItemBase
        ''' <summary>
        ''' Store number carried by each item and copied to the form when the item is clicked.
        ''' </summary>
        Public _WebStoreNo As Integer
    End Class

    Public _OK As Boolean = False
    Public _WebStoreNo As Integer
    Public _OrderDestination As enumOrderDestination
    Public _WebStoreDescr As String = ""
    Public _ControlDistance As Integer = g_ControlDistance
    Public _StartingPositionChildren As New Point(0, 0)
    Public _StartingSizeCildren As New Size(0, 0)
    Public _ListSize As Size
    Public _ChildButtonWidth As Integer
    Public _ChildButtonHeight As Integer
    Public _Children As List(Of clsSelectWebStoreItem) = Nothing
    Private m_Column As clsGroupList
    Private m_Height As Integer
    Private m_PosCursor As Point
    Private m_LanguageFormID As Decimal = 0

    Public _bPreselectGeneralCustomer As Boolean = False

    ''' <summary>
    ''' The point is kept until Load, because FixPosition needs the final height, which grows as
    ''' items are added.
    ''' </summary>
    Public Sub New(pos As Point)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        _ListSize = New Size(0, 0)
        _Children = New List(Of clsSelectWebStoreItem)

        m_PosCursor = pos

    End Sub

    Private Sub frmSelectWebStore_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)

        g_cLanguage._ProcessForm(Me)

        FixPosition(m_PosCursor)
        g_SetIcon(Me)

    End Sub

    Private Sub Item_Click(sender As Object, e As EventArgs)

        ' The cast holds because this handler is attached only in _AddItem, to
        ' clsSelectWebStoreItem controls.
        Dim cItem As clsSelectWebStoreItem = CType(sender, clsSelectWebStoreItem)

        _OK = True
        _WebStoreNo = cItem._WebStoreNo
        _WebStoreDescr = cItem._Descr
        Me.Close()

    End Sub

    Public Sub _Init()

        ' Base height before any items are added; _AddItem grows the form relative to it.
        m_Height = Me.Height

        _StartingSizeCildren.Height = btnCancel.Height
        _StartingSizeCildren.Width = btnCancel.Width
        _StartingPositionChildren.X = 10
        _StartingPositionChildren.Y = 10

        _ListSize.Height = m_Height
        _ListSize.Width = _StartingSizeCildren.Width

    End Sub

    Public Function _AddItem(iNo As Integer, sDescr As String, Optional iColor As System.Nullable(Of Color) = Nothing) As clsSelectWebStoreItem

        Dim retVal As clsSelectWebStoreItem = Nothing

        Try

            Dim lTabIndex As Integer = _Count

            retVal = New clsSelectWebStoreItem
            retVal._TabIndex = lTabIndex + 1
            retVal._ID = iNo
            retVal._WebStoreNo = iNo
            retVal._Size = New Size(_StartingSizeCildren.Width, _StartingSizeCildren.Height)

            ' Items are spaced 1.5 button heights apart. With a height of 30, the third item
            ' (lTabIndex 2) is placed at Y = 10 + 2 * 45 = 100.
            retVal._Location = New Point(_StartingPositionChildren.X, CInt(_StartingPositionChildren.Y + lTabIndex * (_StartingSizeCildren.Height * 1.5)))

            ' Grows the form but never shrinks it. With a base height of 200 and a third item of
            ' height 30, the form needs 3 * 45 + 200 = 335.
            If Me.Height < (lTabIndex + 1) * (_StartingSizeCildren.Height * 1.5) + m_Height Then
                Me.Height = CInt((lTabIndex + 1) * (_StartingSizeCildren.Height * 1.5) + m_Height)
            End If

            retVal._Descr = sDescr

            retVal.Font = New Font(btnCancel.Font.FontFamily, btnCancel.Font.Size)

            retVal._InitControl()

            If iColor IsNot Nothing Then
                retVal.BackColor = iColor.Value
            End If

            _Children.Add(retVal)

            Me.Controls.Add(retVal)
            AddHandler retVal.Click, AddressOf Me.Item_Click
            retVal.Visible = True

        Catch ex As Exception

            ' After an error the caller gets Nothing, or an item that was not added if
            ' construction had already succeeded.
            g_ErrorMessage("adding item", ex.Message, "Attention", True)

        End Try

        Return retVal

    End Function

    Private Sub FixPosition(pos As Point)

        Me.StartPosition = FormStartPosition.Manual
        Me.Left = pos.X
        ' Centres the form vertically on the given point.
        Me.Top = CInt(pos.Y - Me.Height * 0.5)


        Dim ScreenWidth As Integer = Screen.PrimaryScreen.WorkingArea.Width
        Dim ScreenHeight As Integer = Screen.PrimaryScreen.WorkingArea.Height

        ' Clamps the bottom, then the top, then the right edge against the primary screen's
        ' working area. The top check runs last, so it wins over the bottom check.
        If Screen.PrimaryScreen.WorkingArea.Height < Me.Bottom + btnCancel.Height Then
            Me.Top = Screen.PrimaryScreen.WorkingArea.Height - Me.Height - btnCancel.Height
        End If
        If Me.Top < 0 Then
            Me.Top = 0
        End If
        If Screen.PrimaryScreen.WorkingArea.Width < Me.Right + 10 Then
            Me.Left = Screen.PrimaryScreen.WorkingArea.Width - Me.Width - 10
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        _OK = False
        Me.Close()

    End Sub

    ''' <summary>
    ''' _AddItem uses this count for the new item's tab index and row position.
    ''' </summary>
    Public ReadOnly Property _Count As Integer
        Get
            If _Children IsNot Nothing Then
                Return _Children.Count
            Else
                Return 0
            End If
        End Get
    End Property

End Class
