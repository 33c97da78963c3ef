' Pops up a vertical column of buttons, one per food variation showing its description and price,
' placed near a given screen point. The caller passes the variation list and sets fields such as
' _ChildButtonHeight, _VariationID and _bSelectAllMode before showing the form, since Load reads
' them. Load records the designer height and sizes the buttons from it. LoadTables then adds the
' buttons through _AddItem, which stacks each one and grows the form, and FixPosition keeps the
' result on screen. A click on a button stores its ID, description and price in the public fields,
' sets _OK and closes the form.
Option Compare Text

Imports BrabeLio.mainModule

Public Class frmSelectVariation

  Public _OK As Boolean = False
  Public _VariationID As Decimal = 0
  Public _VariationDescr As String = ""
  Public _ControlDistance As Integer = g_ControlDistance

  Public _FoodVariationList As List(Of clsFoodVariation) = Nothing
  Public _StartingPositionChildren As New Point(0, 0)
  Public _StartingSizeCildren As New Size(0, 0)
  Public _ListSize As Size
  Public _ChildButtonWidth As Integer
  Public _ChildButtonHeight As Integer
  Public _ParentButton As ucItemBase
  Public _dPrice As Decimal = 0
  Public _bSelectAllMode As Boolean = False
  Public _AllIDs As New List(Of Decimal)
  Public _MessageType As clsMessageProcessor.enumType
  Public _Children As List(Of ucItemFood) = Nothing

  Private m_Column As clsGroupList
  Private m_Height As Integer
  Private m_PosCursor As Point
  ''' <summary>
  ''' _AddItem reads this count before adding a button, so it is the zero-based index of the new
  ''' button.
  ''' </summary>
  Public ReadOnly Property _Count() As Integer
    Get
      If _Children IsNot Nothing Then
        Return _Children.Count
      Else
        Return 0
      End If
    End Get
  End Property

  Public Sub New(ByVal MessageType As clsMessageProcessor.enumType, pos As Point, FoodVariationList As List(Of clsFoodVariation))
    InitializeComponent()
    _ListSize = New Size(0, 0)
    _Children = New List(Of ucItemFood)
    _FoodVariationList = FoodVariationList
    _MessageType = MessageType
    m_PosCursor = pos
  End Sub

  Private Sub frmSelectVariation_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

  End Sub

  Private Sub frmSelectVariation_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    ' The form's height before any buttons are added; _AddItem adds the buttons' total height on
    ' top of it.
    m_Height = Me.Height
    _StartingSizeCildren.Height = _ChildButtonHeight * 1.0
    ' Variation buttons take the Cancel button's width.
    _StartingSizeCildren.Width = btnCancel.Width

    _StartingPositionChildren.X = 10
    _StartingPositionChildren.Y = 10
    _ListSize.Height = m_Height
    _ListSize.Width = _StartingSizeCildren.Width

    LoadTables()
    FixPosition(m_PosCursor)

    g_SetIcon(Me)
  End Sub

  Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
    _OK = False
    _VariationID = 0
    Close()
  End Sub

  ''' <summary>
  ''' Attached only to buttons created in LoadTables, so the sender is always a ucItemFood.
  ''' </summary>
  Private Sub Item_Click(sender As Object, e As EventArgs)
    Dim UcItem As ucItemFood
    UcItem = sender
    _OK = True
    _VariationID = UcItem._ID
    _VariationDescr = UcItem._Descr
    _dPrice = UcItem._dCurrentVariationPrice
    Select Case _MessageType
    Case clsMessageProcessor.enumType.Food

    Case Else
    End Select
    Close()
  End Sub

  Private Sub LoadTables()
    Try

      Dim newFoodVariation As clsFoodVariation,
          ucItemFoodVariation As ucItemFood

      m_Column = New clsGroupList()
      m_Column._ID = 1
      m_Column._DisplayStyle = enumDisplayChildrenStyle.Vertical
      m_Column._StartingPosition.X = 10
      m_Column._StartingPosition.Y = 10
      ' Cleared so that reloading does not repeat IDs; afterwards it holds every listed variation
      ' ID but not the Select ALL entry.
      _AllIDs.Clear()
      For Each newFoodVariation In _FoodVariationList
        ucItemFoodVariation = _AddItem(g_GetFieldDecimal(newFoodVariation._ID),
                                       g_GetFieldText(newFoodVariation._VariationDescr, "Empty"),
                                       newFoodVariation._dPrice)
        _AllIDs.Add(g_GetFieldDecimal(newFoodVariation._ID))
        ' A preset _VariationID highlights the entry whose _VariationID field matches it.
        If _VariationID > 0 AndAlso _VariationID = g_GetFieldDecimal(newFoodVariation._VariationID) Then
          ucItemFoodVariation.BackColor = Color.LightCyan
        End If
        AddHandler ucItemFoodVariation.Click, AddressOf Item_Click
      Next
      If _bSelectAllMode Then
        ' The Select ALL entry uses ID -2, which is what _VariationID holds if it is clicked.
        ucItemFoodVariation = _AddItem(-2, "Select ALL", 0)
        AddHandler ucItemFoodVariation.Click, AddressOf Item_Click
      End If
    Catch ex As Exception

    End Try

  End Sub

  Public Function _AddItem(ID As Decimal, sDescr As String, dPrice As Decimal) As ucItemFood
    Dim newVariation As ucItemFood = Nothing

    Try
      Dim sDigits As String = "0123456789",
            iCount As Integer

      iCount = _Count()

      newVariation = New ucItemFood
      newVariation._TabIndex = iCount + 1
      newVariation._ID = ID
      newVariation._Size = New Size(_StartingSizeCildren.Width, _StartingSizeCildren.Height)
      newVariation._ParentGroupList = Nothing
      ' Each button sits 1.1 button-heights below the previous one; with height 40 the Y positions
      ' are 10, 54, 98.
      newVariation._Location = New Point(_StartingPositionChildren.X, _StartingPositionChildren.Y + (iCount * (_StartingSizeCildren.Height + _StartingSizeCildren.Height * 0.1)))

      ' The form only grows: with height 40, a base of 200 and a third button (iCount 2), it needs
      ' at least 3*44+200 = 332.
      If Me.Height < (iCount + 1) * (_StartingSizeCildren.Height + _StartingSizeCildren.Height * 0.1) + m_Height Then
        Me.Height = (iCount + 1) * (_StartingSizeCildren.Height + _StartingSizeCildren.Height * 0.1) + m_Height
      End If

      ' A leading "digit." prefix is dropped, so "3.Large" at 2.5 shows as "Large (2.50)".
      If sDescr.Length >= 2 AndAlso sDescr.Substring(1, 1) = "." AndAlso sDigits.IndexOf(sDescr.Substring(0, 1)) >= 0 Then
        newVariation._Descr = sDescr.Substring(2) + " (" + dPrice.ToString("#,###,##0.00") + ")"
      Else
        newVariation._Descr = sDescr + " (" + dPrice.ToString("#,###,##0.00") + ")"
      End If

      newVariation._dCurrentVariationPrice = dPrice
      newVariation.Font = New Font(btnCancel.Font.FontFamily, btnCancel.Font.Size)
      newVariation._InitControl()

      _Children.Add(newVariation)
      Me.Controls.Add(newVariation)
      newVariation.Visible = True
    Catch ex As Exception
      g_ErrorMessage("adding item", ex.Message, "Attention", True)
    End Try
    ' After an exception the error message is shown and the button is returned as it stands, which
    ' is Nothing if construction was not reached.
    Return newVariation
  End Function

  Private Sub FixPosition(pos As Point)

    Me.StartPosition = FormStartPosition.Manual
    Me.Left = pos.X
    ' The form opens at the point's X, shifted up by 35% of its height; a 400-high form at Y 500
    ' gets Top 360.
    Me.Top = pos.Y - Me.Height * 0.35
    Dim iScreenWidth As Integer = Screen.PrimaryScreen.WorkingArea.Width,
        iScreenHeight As Integer = Screen.PrimaryScreen.WorkingArea.Height

    ' If the bottom plus room for one Cancel button height would pass the working area, the form
    ' is moved up to end that far above it.
    If Screen.PrimaryScreen.WorkingArea.Height < Me.Bottom + btnCancel.Height Then
      Me.Top = Screen.PrimaryScreen.WorkingArea.Height - Me.Height - btnCancel.Height
    End If

    ' The top is clamped at 0 so that a tall form never starts above the screen.
    If Me.Top < 0 Then Me.Top = 0
  End Sub


End Class
