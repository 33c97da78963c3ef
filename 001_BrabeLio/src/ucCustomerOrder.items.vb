' Keeps a prefix-filtered list of areas in shared lists and defines the item classes used by the
' customer order screen. s_FillAreaListBox reads s_sAreaFilter and queries the database only by
' its first letter, into s_AreaBuffer. It then narrows the result into s_AreaFiltered and moves
' dropped items to s_AreaToRemove. s_sAreaRead, s_bAreaRecompute, s_AreaAbord and s_AreaFinished
' carry state from one call to the next. The street, name, post code, phone and area classes hold
' lookup results with their fees. ucItemFood loads its variations and checks for toppings that
' must be asked about. Option Compare Text makes = and <> ignore case, and the area matching
' depends on that.
Option Compare Text

Imports System.Drawing.Printing
Imports XTools._clsTools
Imports System.ComponentModel

Partial Public Class ucCustomerOrder
    Inherits UserControl

    ''' <summary>
    ''' Narrows the area list to names starting with s_sAreaFilter. Only the first letter is
    ''' queried; longer filters are matched in memory. For example, "Ab" loads every area starting
    ''' with "A" and keeps those starting with "AB". A filter that does not extend the one the list
    ''' was last found for (s_sAreaRead) is recomputed, because narrowing only ever removes matches.
    ''' </summary>
    Public Shared Sub s_FillAreaListBox()
        Dim iFilter As Integer
        Dim sFilterUpper As String
        Dim oAreaItem As clsAreaItem
        Dim sPreviousFilter As String
        Dim bRecompute As Boolean
        Dim oRow As DataRow
        Dim oData As clsData
        Dim sCmd As String
        Try
            ' s_AreaFinished stays False until the Finally block runs, so it marks a fill in
            ' progress. It becomes True again even when the Catch swallows an error.
            s_AreaFinished = False

            ' The shared filter is read once into a local, so every step of this run uses the same
            ' value.
            sPreviousFilter = s_sAreaFilter
            ' Example: if s_sAreaRead is "Ab" and the filter is now "Abc", the filter extends the
            ' last one and the list is narrowed in place. A filter of "A" does not start with
            ' "Ab", so it forces a recompute. A Nothing s_sAreaRead counts as "", so it never
            ' forces a recompute by itself.
            bRecompute = s_bAreaRecompute OrElse Not sPreviousFilter.StartsWith(If(s_sAreaRead, ""), StringComparison.OrdinalIgnoreCase)

            ' A Nothing filter throws above. The Catch swallows it and the lists stay as they were.
            iFilter = sPreviousFilter.Length
            sFilterUpper = sPreviousFilter.ToUpper
            ' All three lists are created together on the first call and reused by later calls.
            If s_AreaBuffer Is Nothing Then
                s_AreaBuffer = New List(Of clsAreaItem)
                s_AreaFiltered = New List(Of clsAreaItem)
                s_AreaToRemove = New List(Of clsAreaItem)
            End If

            'fill buffer with complete list
            If sPreviousFilter.Length = 1 AndAlso bRecompute = False OrElse (sPreviousFilter.Length > 0 AndAlso (s_AreaBuffer.Count = 0 OrElse sPreviousFilter.Substring(0, 1) <> Strings.Left(s_sAreaRead, 1))) Then
                ' Runs when the first letter was typed without recompute, or when the buffer is
                ' empty or was read for another first letter under a nonempty filter. AndAlso
                ' binds tighter than OrElse in the test above.
                oData = New clsData

                ' Rows loaded for an empty buffer or a longer filter still need the full filter,
                ' so recompute is forced to route them through the buffer filter below.
                If (sPreviousFilter.Length > 1 OrElse s_AreaBuffer.Count = 0) AndAlso bRecompute = False Then
                    bRecompute = True
                End If
                ' The constant '0' Filter column becomes each item's _iFilter, so every area
                ' loaded here carries 0. The letter's apostrophes are doubled to keep the SQL
                ' literal intact.
                sCmd = "  SELECT DISTINCT '0' Filter, tArea.ID, tArea.Descr, tArea.Fee, tArea.dMinOrderTotal " &
                         " FROM tArea " &
                         " WHERE tArea.Descr like '" & sPreviousFilter.Substring(0, 1).Replace("'", "''") & "%' " &
                         " AND IsDeleted = 0  " &
                         "  ORDER BY tArea.Descr  "
                oData._AddTable(sCmd, "tArea", "ID")
                ' Drop the previous letter's rows so the buffer and the list hold only the current
                ' letter.
                s_AreaBuffer.Clear()
                s_AreaFiltered.Clear()

                ' The rows are read back from the first table of the data set that _AddTable
                ' filled.
                For Each oRow In oData._DataSet.Tables(0).Rows
                    oAreaItem = New clsAreaItem(oRow("ID"), _
                                                oRow("Descr").ToString, _
                                                oRow("Filter"),
                                                g_GetFieldDecimal(oRow("Fee")),
                                                g_GetFieldDecimal(oRow("dMinOrderTotal")))
                    s_AreaBuffer.Add(oAreaItem)
                    ' This is the fast path: a single letter with no recompute, where the filtered
                    ' list is simply every row that was loaded.
                    If sPreviousFilter.Length = 1 AndAlso bRecompute = False Then
                        s_AreaFiltered.Add(oAreaItem)
                    End If
                    ' s_AreaAbord is checked after each row. Stopping early leaves the buffer
                    ' partial, but s_sAreaRead is still updated below.
                    If s_AreaAbord Then
                        Exit For
                    End If
                Next
            End If

            ' This runs for an empty filter, for filters longer than one letter, or when a
            ' recompute is forced. With an empty filter, iFilter is 0, and Substring(0, 0) gives
            ' "", which matches every item, so the whole buffer is shown.
            If sPreviousFilter.Length <> 1 OrElse bRecompute = True Then
                If bRecompute = True Then
                    s_AreaFiltered.Clear()
                    s_AreaToRemove.Clear()
                    'filter from buffer
                    If sPreviousFilter.Length = 1 Then
                        For Each oAreaItem In s_AreaBuffer
                            s_AreaFiltered.Add(oAreaItem)
                            If s_AreaAbord Then
                                Exit For
                            End If
                        Next
                    Else
                        Dim sDescrUpper As String
                        For Each oAreaItem In s_AreaBuffer
                            sDescrUpper = oAreaItem._AreaDescr
                            ' The length test keeps Substring in range. Under Option Compare Text,
                            ' the = test ignores case, so _AreaDescr is compared as stored. For
                            ' example, "Abbey" matches the filter "AB".
                            If iFilter <= sDescrUpper.Length AndAlso sDescrUpper.Substring(0, iFilter) = sFilterUpper Then
                                s_AreaFiltered.Add(oAreaItem)
                            End If
                            If s_AreaAbord Then
                                Exit For
                            End If
                        Next
                    End If
                Else
                    'filter from actual list
                    Dim i As Integer = 0
                    Dim sDescrUpper As String
                    Do While i < s_AreaFiltered.Count AndAlso s_AreaAbord = False
                        sDescrUpper = s_AreaFiltered(i)._AreaDescr
                        If iFilter > sDescrUpper.Length OrElse sDescrUpper.Substring(0, iFilter).ToUpper <> sFilterUpper Then
                            s_AreaToRemove.Add(s_AreaFiltered(i))
                            s_AreaFiltered.RemoveAt(i)
                        Else
                            i = i + 1
                        End If
                    Loop
                End If
            End If
            ' This is reached only without an exception. It records the filter these lists now
            ' reflect, for the tests at the top of the next call.
            s_sAreaRead = sPreviousFilter
        Catch ex As Exception
        Finally
            ' Resetting the abort flag keeps an old stop request from cutting the next call short.
            s_AreaFinished = True
            s_AreaAbord = False
        End Try
    End Sub

    Public Delegate Sub _OrderHistory(ByVal pOrderID As Decimal, ByVal pCustomerID As Decimal)
    Public Delegate Sub _ValueChanged(ByVal sFiled As String, ByVal objValue As Object)

End Class

Public Class clsStreetItem
    Public _StreetID As Decimal
    Public _StreetName As String
    Public _StreetNameUpper As String
    Public _iFilter As Integer
    Public _Fee As Decimal
    Public _CustomerID As Decimal
    Public _CustomerContactID As Decimal
    Public _CustomerDescr As String = ""
    Public _AreaFee As Decimal
    Public _PostCodeFee As Decimal
    Public Sub New(ByVal StreetName As String, ByVal iFilter As Integer, ByVal StreetID As Decimal, ByVal Fee As Decimal, ByVal CustomerDescr As String, ByVal CustomerID As Decimal, ByVal CustomerContactID As Decimal, ByVal AreaFee As Decimal, ByVal PostCodeFee As Decimal)
        _StreetID = StreetID
        _StreetName = StreetName
        ' The upper-case copy is computed once here and is not updated if _StreetName changes
        ' later. A Nothing name throws here.
        _StreetNameUpper = StreetName.ToUpper
        _iFilter = iFilter
        _Fee = Fee
        _CustomerDescr = CustomerDescr
        _CustomerID = CustomerID
        _CustomerContactID = CustomerContactID
        _AreaFee = AreaFee
        _PostCodeFee = PostCodeFee
    End Sub
End Class
Public Class clsFullNameItem
    Public _FullName As String
    Public _FirstName As String
    Public _LastName As String
    Public _PhoneNo As String
    Public _CustomerID As Decimal
    Public _CustomerContactID As Decimal
    Public _CustomerDescr As String = ""
    Public _iFilter As Integer
    Public _Fee As Decimal
    Public _AreaFee As Decimal
    Public _PostCodeFee As Decimal
    Public Sub New(ByVal FirstName As String, ByVal LastName As String, ByVal CustomerID As Decimal, ByVal CustomerContactID As Decimal, ByVal CustomerDescr As String, ByVal iFilter As Integer, ByVal Fee As Decimal, AreaFee As Decimal, PostCodeFee As Decimal)
        _CustomerID = CustomerID
        _CustomerContactID = CustomerContactID
        _FirstName = FirstName
        _LastName = LastName
        ' VB & treats Nothing as an empty string. For example, "Ann" and Nothing give "Ann " with
        ' a trailing space.
        _FullName = FirstName & " " & LastName
        _CustomerDescr = CustomerDescr
        _iFilter = iFilter
        _Fee = Fee
        _AreaFee = AreaFee
        _PostCodeFee = PostCodeFee
    End Sub
End Class
Public Class clsPostCodeItem
    Public _PostCodeDescr As String
    Public _PostCodeID As Decimal
    Public _iFilter As Integer
    Public _Fee As Decimal
    Public _dMinOrderTotal As Decimal
    Public Sub New(ByVal PostCodeID As Decimal, ByVal PostCodeDescr As String, ByVal iFilter As Integer, ByVal Fee As Decimal, dMinOrderTotal As Decimal)
        _PostCodeDescr = PostCodeDescr
        _PostCodeID = PostCodeID
        _iFilter = iFilter
        _Fee = Fee
        _dMinOrderTotal = dMinOrderTotal
    End Sub
End Class

Public Class clsPhoneItem
    Public _PhoneNo As String
    Public _iFilter As Integer
    Public _CustomerID As Decimal
    Public _CustomerContactID As Decimal
    Public _CustomerDescr As String = ""
    Public _Fee As Decimal
    Public _AreaFee As Decimal
    Public _PostCodeFee As Decimal
    Public Sub New(ByVal PhoneNo As String, ByVal iFilter As Integer, ByVal CustomerID As Decimal, ByVal CustomerContactID As Decimal, ByVal CustomerDescr As String, ByVal Fee As Decimal, AreaFee As Decimal, PostCodeFee As Decimal)
        _PhoneNo = PhoneNo
        _iFilter = iFilter
        _CustomerID = CustomerID
        _CustomerContactID = CustomerContactID
        _CustomerDescr = CustomerDescr
        _Fee = Fee
        _AreaFee = AreaFee
        _PostCodeFee = PostCodeFee
    End Sub
End Class
''' <summary>
''' s_FillAreaListBox builds these items, taking _AreaDescr from Descr and _iFilter from the
''' constant '0' column.
''' </summary>
Public Class clsAreaItem
    Public _AreaDescr As String
    Public _AreaID As Decimal
    Public _iFilter As Integer
    Public _Fee As Decimal
    Public _dMinOrderTotal As Decimal
    Public Sub New(ByVal AreaID As Decimal, ByVal AreaDescr As String, ByVal iFilter As Integer, ByVal Fee As Decimal, dMinOrderTotal As Decimal)
        _AreaDescr = AreaDescr
        _AreaID = AreaID
        _iFilter = iFilter
        _Fee = Fee
        _dMinOrderTotal = dMinOrderTotal
    End Sub
End Class

Public Class ucItemFood
    Inherits ucItemBase
    Public _ParentGroupList As clsGroupChildList = Nothing
    Public _FoodVariationList As List(Of clsFoodVariation) = Nothing
    Public ReadOnly Property _HasVariations As Boolean
        Get
            ' It needs at least two entries, so a food with only one variation counts as having
            ' none.
            Return (_FoodVariationList IsNot Nothing AndAlso _FoodVariationList.Count > 1)
        End Get
    End Property

    ''' <summary>
    ''' The LINQ to SQL query runs on the database when Count is called. Any failure, such as a
    ''' connection error, is reported as False.
    ''' </summary>
    Public Shared Function _bHasForceQuestionedToppings(ByVal pFoodID As Decimal) As Boolean
        Try
            Dim oTable = (From t In New BrabeLioDataContext(g_strConnectionString).tToppings
                                 Where t.FoodID = pFoodID _
                                       AndAlso
                                       t.bForceQuestion = True AndAlso
                                       t.IsDeleted = 0
                                 Select t)
            Return (oTable IsNot Nothing AndAlso oTable.Count > 0)
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public ReadOnly Property _HasForceQuestionedToppings As Boolean
        Get
            Try
                ' Bundles always return False, without any query being made.
                If _iType = enumFoodType.Bundle Then
                    Return False
                End If
                Dim oTable = (From t In New BrabeLioDataContext(g_strConnectionString).tToppings
                                     Where t.FoodID = _ID _
                                           AndAlso
                                           t.bForceQuestion = True AndAlso
                                           t.IsDeleted = 0
                                     Select t)
                Return (oTable IsNot Nothing AndAlso oTable.Count > 0)
            Catch ex As Exception
                Return False
            End Try
        End Get
    End Property
    Public _Active As Boolean = True
    Public _dVAT As Decimal = 0
    Public _iType As enumFoodType = enumFoodType.Simple
    Public Enum enumFoodType
        Simple
        Bundle
        MultiQty
    End Enum
    Public _dQuantity As Decimal
    Public _dFreeEvery As Decimal
    Public _dFreeQty As Decimal
    Public _hasQtyAvailability As Boolean
    Public _MetricID As Decimal
    Public _MetricDescr As String
    Public _TaxTableID As Decimal
    Public _sInfo As String = ""
    Public _dCurrentVariationPrice As Decimal
    Public Sub _AddVariations(ByVal dc As BrabeLioDataContext)
        Dim oVariationItem As clsFoodVariation
        Try
            ' The list is replaced before the query runs. If the query fails, it keeps whatever
            ' rows were added before the error, possibly none, and the error is shown with the
            ' food's _Descr.
            _FoodVariationList = New List(Of clsFoodVariation)
            ' Rows are ordered by the description of the related tVariation, not by the food
            ' variation's own Descr.
            Dim oList = From t In dc.tFoodVariations
                        Where t.FoodID = Me._ID _
                              AndAlso t.IsDeleted = 0
                        Select t.ID, t.Descr, t.VariationID, VariationDescr = t.tVariation.Descr, t.dPrice, t.iPiece, t.dQty, t.sNo
                        Order By VariationDescr
            For Each oRow In oList
                oVariationItem = New clsFoodVariation(oRow.ID,
                                                      oRow.Descr,
                                                      g_GetFieldDecimal(oRow.VariationID),
                                                      oRow.VariationDescr,
                                                      oRow.dPrice,
                                                      oRow.iPiece,
                                                      oRow.dQty,
                                                      oRow.sNo)
                _FoodVariationList.Add(oVariationItem)
            Next
        Catch ex As Exception
            g_ErrorMessage("init variation of " & _Descr, ex.Message, "Attention", False)
        End Try
    End Sub
    ''' <summary>
    ''' This is a linear search that returns the first entry whose _ID equals the argument, or
    ''' Nothing. _AddVariations must have run first, because For Each over a Nothing list throws.
    ''' </summary>
    Public Function _GetVariationItem(ByVal VariationID As Decimal) As Object
        For Each oVariationItem In _FoodVariationList
            If oVariationItem._ID = VariationID Then
                Return oVariationItem
            End If
        Next
        Return Nothing
    End Function

    Public _IsAvailable As Boolean
End Class
