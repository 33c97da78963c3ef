' Defines the button-based item controls used by the kitchen delivery form, plus a comparer for
' ordering group children. ucItemBase holds a description, a target size and a target location,
' and _InitControl applies them to the button. Each subclass adds its own item state, such as
' availability, quantity, material selection, orders or incoming calls. Each _Clone copies data
' fields into a fresh button that has no parent. The ParentChanged handlers restyle a button when
' it is placed in a container. Option Compare Text makes string comparisons such as Text <>
' m_Descr case-insensitive.
Option Compare Text

Imports System.IO.Ports
Imports System.Threading
Imports System.Data.Linq.SqlClient
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports dclsdb.clsDB
Imports XTools

Partial Public Class frmKitchenDelivery
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Numbers the three command buttons starting at 1, so 0 is not a defined member of the enum.
    ''' </summary>
    Private Enum enumExecuteButtonCommand
        Button1 = 1
        Button2 = 2
        Button3 = 3
    End Enum

End Class

''' <summary>
''' Sorts clsGroupChildList items by _iOrder ascending, for example 3 before 7. Equal orders return
''' 0, and because List.Sort is unstable, ties may come out in any order.
''' </summary>
Class clsGroupListComparer
    Implements IComparer(Of clsGroupChildList)
    Function Compare(ByVal x As clsGroupChildList, ByVal y As clsGroupChildList) As Integer Implements System.Collections.Generic.IComparer(Of clsGroupChildList).Compare

        If x._iOrder > y._iOrder Then
            Return 1
        ElseIf x._iOrder < y._iOrder Then
            Return -1
        Else
            Return 0
        End If
    End Function
End Class

''' <summary>
''' A button that stores its intended text, size and position in fields, which take effect only when
''' _InitControl runs.
''' </summary>
Public Class ucItemBase
    Inherits Button
    Public m_Descr As String = ""
    Public _Size As New Size
    Public _Location As New Point
    Public Property _Descr() As String
        Get
            Return m_Descr
        End Get
        Set(ByVal Value As String)
            m_Descr = Value
        End Set
    End Property
    Public _TabIndex As Integer = 1
    Public _ID As Decimal = 0

    ''' <summary>
    ''' Because comparison is case-insensitive, a Text of "soup" with a description of "Soup" counts
    ''' as equal and is left unchanged.
    ''' </summary>
    Protected Sub m_ParentChanged()
        If Text <> m_Descr Then
            Text = _Descr
        End If
    End Sub

    ''' <summary>
    ''' Only records the values and does not move or resize the control; call _InitControl
    ''' afterwards to apply them.
    ''' </summary>
    Public Sub _InitControlPosition(ByVal cSize As Size, ByVal cLocation As Point)
        _Size = New Size
        _Location = New Point

        _Size = New Size(cSize.Width, cSize.Height)
        _Location = New Point(cLocation.X, cLocation.Y)
    End Sub

    ''' <summary>
    ''' An all-zero Point or Size means "not set". An unset size falls back to 100x30, but a partly
    ''' zero size such as 0x20 is applied as given. Name comes from _TabIndex, so two items with the
    ''' same _TabIndex get the same Name.
    ''' </summary>
    Public Overridable Sub _InitControl()
        If _Location <> New Point Then
            Location = New Point(_Location.X, _Location.Y)
        Else
            Location = New Point(0, 0)
        End If
        If _Size <> New Size Then
            Me.Size = New Size(_Size.Width, _Size.Height)
        Else
            Me.Size = New Size(100, 30)
        End If
        Name = "UcItem" & _TabIndex.ToString
        Text = m_Descr
    End Sub

    ''' <summary>
    ''' Runs only when the button is attached to a container, not when it is removed. The subclass
    ''' ParentChanged handlers also run, with no such check.
    ''' </summary>
    Private Sub ucItemBase_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ParentChanged
        If Parent IsNot Nothing Then
            m_ParentChanged()
        End If
    End Sub
End Class
''' <summary>
''' Dish-of-day toggle paired with an availability button. Its _Clone returns a new
''' ucItemFoodAvailability with default field values and no data copied from this button.
''' </summary>
Public Class ucItemFoodDishOfDay
    Inherits ucItemBase

    Public _ParentButton As ucItemFoodAvailability = Nothing
    Public Sub _Refresh()
    End Sub

    Public Overrides Sub _InitControl()
        MyBase._InitControl()
    End Sub

    Public Function _Clone() As ucItemFoodAvailability
        Dim retButton As ucItemFoodAvailability = Nothing
        Try
            retButton = New ucItemFoodAvailability
        Catch ex As Exception
        End Try
        Return retButton
    End Function
End Class
Public Class ucItemFoodAvailability
    Inherits ucItemBase

    Public _IsAvailable As Boolean = False
    Public _bDirty As Boolean = False
    Public _IsDishOfDay As Boolean = False
    Public _btnIsDishOfDay As ucItemFoodDishOfDay

    ''' <summary>
    ''' Reapplies the regular font and an empty BackColor, which makes the button take its back
    ''' colour from its parent again.
    ''' </summary>
    Public Sub _Refresh()
        ucItemFoodAvailability_ParentChanged(Me, Nothing)
    End Sub

    Public Overrides Sub _InitControl()
        MyBase._InitControl()
    End Sub

    ''' <summary>
    ''' Copies the data fields and builds a new dish-of-day button with the same size, location,
    ''' image index and shared ImageList. If _btnIsDishOfDay is Nothing, the exception is swallowed
    ''' and the partly filled clone is still returned. _bDirty, _ParentButton and the parent
    ''' container are not copied.
    ''' </summary>
    Public Function _Clone() As ucItemFoodAvailability
        Dim retButton As ucItemFoodAvailability = Nothing
        Try
            retButton = New ucItemFoodAvailability
            retButton._Descr = _Descr
            retButton._IsAvailable = _IsAvailable
            retButton._IsDishOfDay = _IsDishOfDay
            retButton._ID = _ID

            retButton._btnIsDishOfDay = New ucItemFoodDishOfDay
            retButton._btnIsDishOfDay.Size = New Size(_btnIsDishOfDay.Size.Width, _btnIsDishOfDay.Size.Height)
            retButton._btnIsDishOfDay.Location = New Point(_btnIsDishOfDay.Location.X, _btnIsDishOfDay.Location.Y)
            retButton._btnIsDishOfDay.ImageList = _btnIsDishOfDay.ImageList
            retButton._btnIsDishOfDay.ImageAlign = ContentAlignment.MiddleCenter
            retButton._btnIsDishOfDay.ImageIndex = _btnIsDishOfDay.ImageIndex
        Catch ex As Exception
        End Try
        Return retButton
    End Function

    Private Sub ucItemFoodAvailability_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ParentChanged
        ' Skips restyling in the designer, so designer-set fonts and colours are kept.
        If Not Me.DesignMode Then
            Font = New Font(Font.Name, Font.SizeInPoints, FontStyle.Regular)
            BackColor = New Color
        End If
    End Sub

End Class
''' <summary>
''' Quantity item: _dQty is the edited amount and _dQtyOriginal the starting one. Both are copied by
''' _Clone, but the add, remove and label controls are not copied, and _bDirty stays False.
''' </summary>
Public Class ucItemFoodQtyAvailability
    Inherits ucItemBase

    Public _MetricID As Decimal = 0
    Public _dQty As Decimal = 0
    Public _dQtyOriginal As Decimal = 0
    Public _AddButton As Button
    Public _RemoveButton As Button
    Public _QtyLabel As Label
    Public _bDirty As Boolean = False
    Public Sub _Refresh()
        ucItemFoodQtyAvailability_ParentChanged(Me, Nothing)
    End Sub

    Public Overrides Sub _InitControl()
        MyBase._InitControl()
    End Sub

    Public Function _Clone() As ucItemFoodQtyAvailability
        Dim retButton As ucItemFoodQtyAvailability = Nothing
        Try
            retButton = New ucItemFoodQtyAvailability
            retButton._Descr = _Descr
            retButton._dQty = _dQty
            retButton._dQtyOriginal = _dQtyOriginal
            retButton._ID = _ID
            retButton._MetricID = _MetricID
        Catch ex As Exception
        End Try
        Return retButton
    End Function

    Private Sub ucItemFoodQtyAvailability_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ParentChanged
        If Not Me.DesignMode Then
            Font = New Font(Font.Name, Font.SizeInPoints, FontStyle.Regular)
            BackColor = New Color
        End If
    End Sub

End Class
''' <summary>
''' Incoming-call entry linked both ways to its remove button through _RemoveButton and
''' _IncomeCallButton.
''' </summary>
Public Class ucItemIncomeCall
    Inherits ucItemBase

    Public _dtTime As DateTime
    Public _ParentGroupList As clsIncomeCallList = Nothing
    Public _RemoveButton As ucItemIncomeCallRemove
    Public _iIndexNo As Integer = 0
End Class
Public Class ucItemIncomeCallRemove
    Inherits ucItemBase

    Public _ParentGroupList As clsIncomeCallList = Nothing
    Public _IncomeCallButton As ucItemIncomeCall
End Class
Public Class ucItemMaterial
    Inherits ucItemBase

    Public _MetricID As Decimal = 0
    Public _IsSelected As Boolean = False
    Public _IncludeMode As Boolean
    Public _dPrice As Decimal = 0
    Public _ExtraID As Decimal = 0
    Public _SwapButton As Button
    Public _sIncludeText As String = "Include "
    Public _sExcludeText As String = "Exclude "
    ''' <summary>
    ''' With a form ID, looks up control IDs 1 and 2 for the include and exclude prefixes, passing
    ''' the current text as the fallback. With Nothing, the lookup is skipped and the defaults are
    ''' kept.
    ''' </summary>
    Public Sub New(ByVal decLanguageFormID As Nullable(Of Decimal))
        If decLanguageFormID.HasValue Then
            _sIncludeText = g_cLanguage._GetStringByControlID(decLanguageFormID.Value, New Decimal(1), _sIncludeText)
            _sExcludeText = g_cLanguage._GetStringByControlID(decLanguageFormID.Value, New Decimal(2), _sExcludeText)
        End If
    End Sub
    ''' <summary>
    ''' Toggles selection, then restyles at once so the colour and prefix match the new state.
    ''' </summary>
    Public Sub _Clicked()
        _IsSelected = Not _IsSelected
        ucItemMaterial_ParentChanged(Me, Nothing)
    End Sub

    Public Sub _Refresh()
        ucItemMaterial_ParentChanged(Me, Nothing)
    End Sub

    ''' <summary>
    ''' The base call first sets Text to the bare description. In include mode it is then replaced
    ''' by the prefixed text, for example "Include Cheese" when selected.
    ''' </summary>
    Public Overrides Sub _InitControl()
        MyBase._InitControl()

        If _IncludeMode Then
            If _IsSelected Then
                'Include
                Text = _sIncludeText & _Descr
            Else
                'Exclude
                Text = _sExcludeText & _Descr
            End If
        End If
    End Sub

    ''' <summary>
    ''' Passes Nothing so the constructor skips the lookup, then copies the already-translated
    ''' prefixes directly. _IsSelected and _IncludeMode are not copied, so the clone starts
    ''' unselected and outside include mode.
    ''' </summary>
    Public Function _Clone() As ucItemMaterial
        Dim retButton As ucItemMaterial = Nothing
        Try
            retButton = New ucItemMaterial(Nothing)
            retButton._Descr = _Descr
            retButton._dPrice = _dPrice
            retButton._ExtraID = _ExtraID
            retButton._ID = _ID
            retButton._MetricID = _MetricID
            retButton._sIncludeText = _sIncludeText
            retButton._sExcludeText = _sExcludeText
        Catch ex As Exception
        End Try
        Return retButton
    End Function

    ''' <summary>
    ''' A selected material shows bold text on cyan. An unselected one is regular with the parent's
    ''' colour.
    ''' </summary>
    Private Sub ucItemMaterial_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ParentChanged
        If Not Me.DesignMode Then
            If _IsSelected Then
                Font = New Font(Font.Name, Font.SizeInPoints, FontStyle.Bold)
                BackColor = Color.Cyan
            Else
                Font = New Font(Font.Name, Font.SizeInPoints, FontStyle.Regular)
                BackColor = New Color
            End If

            If _IncludeMode Then
                If _IsSelected Then
                    'Include
                    Text = _sIncludeText & _Descr
                Else
                    'Exclude
                    Text = _sExcludeText & _Descr
                End If
            End If
        End If
    End Sub
End Class
''' <summary>
''' Order entry paired with a ucItemOrderStatus through _StatusButton and _OrderButton. _IsSaved
''' starts True.
''' </summary>
Public Class ucItemOrder
    Inherits ucItemBase

    Public _dtTime As DateTime
    Public _ParentGroupList As clsOrderList = Nothing
    Public _StatusButton As ucItemOrderStatus
    Public _iStatus As Integer
    Public _OrderNo As Decimal = 0
    Public _OrderDateNo As Decimal = 0
    Public _VAT As Decimal = 0
    Public _Total As Decimal = 0
    Public _IsSaved As Boolean = True
    Public _wID As Decimal = 0
    Public _iOrderDestination As enumOrderDestination
    Public _OrderTypeID As Decimal = 0

End Class
Public Class ucItemOrderStatus
    Inherits ucItemBase

    Public _ParentGroupList As clsOrderList = Nothing
    Public _OrderButton As ucItemOrder
    Public _OrderStarted As Date
    Public _iOrderDestination As enumOrderDestination

End Class
''' <summary>
''' Adds no members of its own to ucItemFood.
''' </summary>
Public Class ucItemParent
    Inherits ucItemFood

End Class
