' Defines LINQ to SQL entity classes for the dbo.tOrderLine and dbo.tTable tables, each mapping
' one column per private backing field through a public property. Every column setter compares the
' new value with the stored one and, only on a real change, raises PropertyChanging before the
' write and PropertyChanged after it, which is how a DataContext tracks edits. Child rows are held
' in EntitySet collections whose attach and detach callbacks set or clear the child's back
' reference. Parent rows are held in EntityRef fields whose setters keep the parent's collection
' and this row's foreign key field in step. Once a reference is loaded or assigned, the matching
' raw key property refuses changes, so key and reference cannot disagree.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

#Region "Linq Tables"

''' <summary>
''' Maps the class to dbo.tOrderLine; it is a child of tOrder and of tFood (twice, through FoodID
''' and BundleID) and a parent of six kinds of detail rows keyed by OrderLineID.
''' </summary>
<System.Data.Linq.Mapping.Table(Name:="dbo.tOrderLine")>
Public Class tOrderLine
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One shared args object with an empty property name, reused by every SendPropertyChanging
    ''' call on every instance, so Changing handlers cannot tell which property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Primary key, filled by the database on insert; a newly constructed line holds 0 until then.
    ''' </summary>
    Private _ID As Decimal

    ''' <summary>
    ''' Foreign key to tOrder; written directly by the tOrder setter and otherwise only through
    ''' OrderID while _tOrder is unassigned.
    ''' </summary>
    Private _OrderID As System.Nullable(Of Decimal)

    Private _FoodID As System.Nullable(Of Decimal)

    Private _dPiece As System.Nullable(Of Decimal)

    Private _dPrice As System.Nullable(Of Decimal)

    Private _dVAT As System.Nullable(Of Decimal)

    Private _dTotal As System.Nullable(Of Decimal)

    Private _sNote As String

    Private _iType As Integer

    Private _iOrder As Integer

    Private _BundleNo As Integer

    ''' <summary>
    ''' Foreign key used by the second tFood association (tFood1), not by _tFood, which uses
    ''' _FoodID.
    ''' </summary>
    Private _BundleID As System.Nullable(Of Decimal)

    Private _IsFreeToppings As Boolean

    Private _iPartNo As Integer

    Private _IsFixedPrice As Boolean

    Private _IsMultiQty As Boolean

    Private _bQuantityComputed As Boolean

    Private _dItemPrice As System.Nullable(Of Decimal)

    ''' <summary>
    ''' Child collections; each is created in the constructor with callbacks that wire the child's
    ''' tOrderLine back to this row.
    ''' </summary>
    Private _tOLVariations As EntitySet(Of tOLVariation)

    Private _tOLFoodLines As EntitySet(Of tOLFoodLine)

    Private _tOLBundles As EntitySet(Of tOLBundle)

    Private _tOLToppings As EntitySet(Of tOLTopping)

    Private _tOLVATs As EntitySet(Of tOLVAT)

    Private _tKitchenQueues As EntitySet(Of tKitchenQueue)

    ''' <summary>
    ''' Parent references; _tFood and _tFood1 both point at tFood rows but through different key
    ''' columns and different collections on tFood.
    ''' </summary>
    Private _tOrder As EntityRef(Of tOrder)

    Private _tFood As EntityRef(Of tFood)

    Private _tFood1 As EntityRef(Of tFood)

    ''' <summary>
    ''' Creates every EntitySet with its attach and detach callbacks so that adding to or removing
    ''' from a collection also updates the child's back reference. The EntityRefs start empty, so
    ''' HasLoadedOrAssignedValue is False until a parent is loaded or assigned, which is what lets
    ''' the key setters accept values on a new object.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tOLVariations = New EntitySet(Of tOLVariation)(AddressOf attach_tOLVariations, AddressOf detach_tOLVariations)
        Me._tOLFoodLines = New EntitySet(Of tOLFoodLine)(AddressOf attach_tOLFoodLines, AddressOf detach_tOLFoodLines)
        Me._tOLBundles = New EntitySet(Of tOLBundle)(AddressOf attach_tOLBundles, AddressOf detach_tOLBundles)
        Me._tOLToppings = New EntitySet(Of tOLTopping)(AddressOf attach_tOLToppings, AddressOf detach_tOLToppings)
        Me._tOLVATs = New EntitySet(Of tOLVAT)(AddressOf attach_tOLVATs, AddressOf detach_tOLVATs)
        Me._tKitchenQueues = New EntitySet(Of tKitchenQueue)(AddressOf attach_tKitchenQueues, AddressOf detach_tKitchenQueues)
        Me._tOrder = New EntityRef(Of tOrder)()
        Me._tFood = New EntityRef(Of tFood)()
        Me._tFood1 = New EntityRef(Of tFood)()
    End Sub

    ''' <summary>
    ''' IsDbGenerated with AutoSync.OnInsert means the database assigns the identity value and LINQ
    ''' to SQL copies it back into _ID after the insert is submitted.
    ''' </summary>
    <System.Data.Linq.Mapping.Column(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Decimal(18,0) NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property ID() As Decimal
        Get
            Return Me._ID
        End Get
        Set(ByVal value As Decimal)
            ' Events fire only on a real change; setting 5 when _ID is already 5 does nothing.
            If ((Me._ID = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._ID = value
                Me.SendPropertyChanged("ID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same column as the ThisKey of the tOrder association below, so this key and that reference
    ''' describe one link.
    ''' </summary>
    <System.Data.Linq.Mapping.Column(Storage:="_OrderID", DbType:="Decimal(18,0)")>
    Public Property OrderID() As System.Nullable(Of Decimal)
        Get
            Return Me._OrderID
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            ' Nullable Equals treats Nothing as equal to Nothing, but Nothing and 0 differ, so
            ' setting 0 on a null key counts as a change.
            If (Me._OrderID.Equals(value) = False) Then
                ' Once the parent reference is loaded or assigned, changing the raw key would
                ' leave it pointing elsewhere than the entity, so it throws; change the link
                ' through tOrder instead.
                If Me._tOrder.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._OrderID = value
                Me.SendPropertyChanged("OrderID")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.Column(Storage:="_FoodID", DbType:="Decimal(18,0)")>
    Public Property FoodID() As System.Nullable(Of Decimal)
        Get
            Return Me._FoodID
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._FoodID.Equals(value) = False) Then
                ' Guarded by _tFood because FoodID is the ThisKey of the tFood association.
                If Me._tFood.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._FoodID = value
                Me.SendPropertyChanged("FoodID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(25,10) keeps ten digits after the point, so fractional values round-trip without
    ''' loss.
    ''' </summary>
    <System.Data.Linq.Mapping.Column(Storage:="_dPiece", DbType:="Decimal(25,10)")>
    Public Property dPiece() As System.Nullable(Of Decimal)
        Get
            Return Me._dPiece
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._dPiece.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._dPiece = value
                Me.SendPropertyChanged("dPiece")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.Column(Storage:="_dPrice", DbType:="Decimal(25,10)")>
    Public Property dPrice() As System.Nullable(Of Decimal)
        Get
            Return Me._dPrice
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._dPrice.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._dPrice = value
                Me.SendPropertyChanged("dPrice")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.Column(Storage:="_dVAT", DbType:="Decimal(25,10)")>
    Public Property dVAT() As System.Nullable(Of Decimal)
        Get
            Return Me._dVAT
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._dVAT.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._dVAT = value
                Me.SendPropertyChanged("dVAT")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.Column(Storage:="_dTotal", DbType:="Decimal(25,10)")>
    Public Property dTotal() As System.Nullable(Of Decimal)
        Get
            Return Me._dTotal
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._dTotal.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._dTotal = value
                Me.SendPropertyChanged("dTotal")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.Column(Storage:="_sNote", DbType:="NVarChar(50)")>
    Public Property sNote() As String
        Get
            Return Me._sNote
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side without throwing; Nothing
            ' and an empty string compare as different, so switching between them raises events.
            If (String.Equals(Me._sNote, value) = False) Then
                Me.SendPropertyChanging()
                Me._sNote = value
                Me.SendPropertyChanged("sNote")
            End If
        End Set
    End Property

    ''' <summary>
    ''' NOT NULL Int columns map to plain Integer, so a new row sends 0 unless set.
    ''' </summary>
    <System.Data.Linq.Mapping.Column(Storage:="_iType", DbType:="Int NOT NULL")>
    Public Property iType() As Integer
        Get
            Return Me._iType
        End Get
        Set(ByVal value As Integer)
            If ((Me._iType = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._iType = value
                Me.SendPropertyChanged("iType")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.Column(Storage:="_iOrder", DbType:="Int NOT NULL")>
    Public Property iOrder() As Integer
        Get
            Return Me._iOrder
        End Get
        Set(ByVal value As Integer)
            If ((Me._iOrder = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._iOrder = value
                Me.SendPropertyChanged("iOrder")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.Column(Storage:="_BundleNo", DbType:="Int NOT NULL")>
    Public Property BundleNo() As Integer
        Get
            Return Me._BundleNo
        End Get
        Set(ByVal value As Integer)
            If ((Me._BundleNo = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._BundleNo = value
                Me.SendPropertyChanged("BundleNo")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.Column(Storage:="_BundleID", DbType:="Decimal(18,0)")>
    Public Property BundleID() As System.Nullable(Of Decimal)
        Get
            Return Me._BundleID
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._BundleID.Equals(value) = False) Then
                ' BundleID is the ThisKey of tFood1, so it is guarded by _tFood1 rather than
                ' _tFood.
                If Me._tFood1.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._BundleID = value
                Me.SendPropertyChanged("BundleID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Bit NOT NULL maps to Boolean, defaulting to False on a new row.
    ''' </summary>
    <System.Data.Linq.Mapping.Column(Storage:="_IsFreeToppings", DbType:="Bit NOT NULL")>
    Public Property IsFreeToppings() As Boolean
        Get
            Return Me._IsFreeToppings
        End Get
        Set(ByVal value As Boolean)
            If ((Me._IsFreeToppings = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._IsFreeToppings = value
                Me.SendPropertyChanged("IsFreeToppings")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.Column(Storage:="_iPartNo", DbType:="Int NOT NULL")>
    Public Property iPartNo() As Integer
        Get
            Return Me._iPartNo
        End Get
        Set(ByVal value As Integer)
            If ((Me._iPartNo = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._iPartNo = value
                Me.SendPropertyChanged("iPartNo")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.Column(Storage:="_IsFixedPrice", DbType:="Bit NOT NULL")>
    Public Property IsFixedPrice() As Boolean
        Get
            Return Me._IsFixedPrice
        End Get
        Set(ByVal value As Boolean)
            If ((Me._IsFixedPrice = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._IsFixedPrice = value
                Me.SendPropertyChanged("IsFixedPrice")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.Column(Storage:="_IsMultiQty", DbType:="Bit NOT NULL")>
    Public Property IsMultiQty() As Boolean
        Get
            Return Me._IsMultiQty
        End Get
        Set(ByVal value As Boolean)
            If ((Me._IsMultiQty = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._IsMultiQty = value
                Me.SendPropertyChanged("IsMultiQty")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.Column(Storage:="_bQuantityComputed", DbType:="Bit NOT NULL")>
    Public Property bQuantityComputed() As Boolean
        Get
            Return Me._bQuantityComputed
        End Get
        Set(ByVal value As Boolean)
            If ((Me._bQuantityComputed = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._bQuantityComputed = value
                Me.SendPropertyChanged("bQuantityComputed")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable like the other price columns; nothing in this class derives it from dPrice or
    ''' dPiece.
    ''' </summary>
    <System.Data.Linq.Mapping.Column(Storage:="_dItemPrice", DbType:="Decimal(25,10)")>
    Public Property dItemPrice() As System.Nullable(Of Decimal)
        Get
            Return Me._dItemPrice
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._dItemPrice.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._dItemPrice = value
                Me.SendPropertyChanged("dItemPrice")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Holds the tOLVariation rows whose OrderLineID equals this row's ID.
    ''' </summary>
    <System.Data.Linq.Mapping.Association(Name:="tOrderLine_tOLVariation", Storage:="_tOLVariations", ThisKey:="ID", OtherKey:="OrderLineID")>
    Public Property tOLVariations() As EntitySet(Of tOLVariation)
        Get
            Return Me._tOLVariations
        End Get
        Set(ByVal value As EntitySet(Of tOLVariation))
            ' Assign replaces the collection's contents in place rather than swapping the object,
            ' so the attach and detach callbacks run for the rows added and removed.
            Me._tOLVariations.Assign(value)
        End Set
    End Property

    <System.Data.Linq.Mapping.Association(Name:="tOrderLine_tOLFoodLine", Storage:="_tOLFoodLines", ThisKey:="ID", OtherKey:="OrderLineID")>
    Public Property tOLFoodLines() As EntitySet(Of tOLFoodLine)
        Get
            Return Me._tOLFoodLines
        End Get
        Set(ByVal value As EntitySet(Of tOLFoodLine))
            Me._tOLFoodLines.Assign(value)
        End Set
    End Property

    <System.Data.Linq.Mapping.Association(Name:="tOrderLine_tOLBundle", Storage:="_tOLBundles", ThisKey:="ID", OtherKey:="OrderLineID")>
    Public Property tOLBundles() As EntitySet(Of tOLBundle)
        Get
            Return Me._tOLBundles
        End Get
        Set(ByVal value As EntitySet(Of tOLBundle))
            Me._tOLBundles.Assign(value)
        End Set
    End Property

    <System.Data.Linq.Mapping.Association(Name:="tOrderLine_tOLTopping", Storage:="_tOLToppings", ThisKey:="ID", OtherKey:="OrderLineID")>
    Public Property tOLToppings() As EntitySet(Of tOLTopping)
        Get
            Return Me._tOLToppings
        End Get
        Set(ByVal value As EntitySet(Of tOLTopping))
            Me._tOLToppings.Assign(value)
        End Set
    End Property

    <System.Data.Linq.Mapping.Association(Name:="tOrderLine_tOLVAT", Storage:="_tOLVATs", ThisKey:="ID", OtherKey:="OrderLineID")>
    Public Property tOLVATs() As EntitySet(Of tOLVAT)
        Get
            Return Me._tOLVATs
        End Get
        Set(ByVal value As EntitySet(Of tOLVAT))
            Me._tOLVATs.Assign(value)
        End Set
    End Property

    <System.Data.Linq.Mapping.Association(Name:="tOrderLine_tKitchenQueue", Storage:="_tKitchenQueues", ThisKey:="ID", OtherKey:="OrderLineID")>
    Public Property tKitchenQueues() As EntitySet(Of tKitchenQueue)
        Get
            Return Me._tKitchenQueues
        End Get
        Set(ByVal value As EntitySet(Of tKitchenQueue))
            Me._tKitchenQueues.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' IsForeignKey marks this as the child side: OrderID on this row points at tOrder.ID.
    ''' </summary>
    <System.Data.Linq.Mapping.Association(Name:="tOrder_tOrderLine", Storage:="_tOrder", ThisKey:="OrderID", OtherKey:="ID", IsForeignKey:=True)>
    Public Property tOrder() As tOrder
        Get
            Return Me._tOrder.Entity
        End Get
        Set(ByVal value As tOrder)
            ' Captured before anything changes, because the old parent must be told to drop this
            ' row.
            Dim previousValue As tOrder = Me._tOrder.Entity
            ' Also runs when the reference was never loaded or assigned, so the first assignment
            ' always goes through and writes the key, even when both sides are Nothing.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tOrder.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' The reference is cleared before Remove, so if removing from the old parent's
                ' collection sets this property back to Nothing, the check above sees no change on
                ' an assigned reference and stops instead of recursing.
                If (Not (previousValue) Is Nothing) Then
                    Me._tOrder.Entity = Nothing
                    previousValue.tOrderLines.Remove(Me)
                End If
                ' Assigned before Add for the same reason: a callback setting tOrder to value
                ' finds it already there and returns.
                Me._tOrder.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tOrderLines.Add(Me)
                    ' Writes the field directly because the OrderID setter would now throw, the
                    ' reference being assigned; an order with ID 42 sets the key to 42, and an
                    ' order not yet inserted gives 0.
                    Me._OrderID = value.ID
                Else
                    ' An empty Nullable stores a null key when the parent is cleared.
                    Me._OrderID = New System.Nullable(Of Decimal)
                End If
                Me.SendPropertyChanged("tOrder")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Links through FoodID and the tFood.tOrderLines collection, following the same order of steps
    ''' as the tOrder setter.
    ''' </summary>
    <System.Data.Linq.Mapping.Association(Name:="tFood_tOrderLine", Storage:="_tFood", ThisKey:="FoodID", OtherKey:="ID", IsForeignKey:=True)>
    Public Property tFood() As tFood
        Get
            Return Me._tFood.Entity
        End Get
        Set(ByVal value As tFood)
            Dim previousValue As tFood = Me._tFood.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tFood.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tFood.Entity = Nothing
                    previousValue.tOrderLines.Remove(Me)
                End If
                Me._tFood.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tOrderLines.Add(Me)
                    Me._FoodID = value.ID
                Else
                    Me._FoodID = New System.Nullable(Of Decimal)
                End If
                Me.SendPropertyChanged("tFood")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Second link to tFood, through BundleID and tFood.tOrderLines1; using tOrderLines here would
    ''' put the line in the collection of the other relationship.
    ''' </summary>
    <System.Data.Linq.Mapping.Association(Name:="tFood_tOrderLine1", Storage:="_tFood1", ThisKey:="BundleID", OtherKey:="ID", IsForeignKey:=True)>
    Public Property tFood1() As tFood
        Get
            Return Me._tFood1.Entity
        End Get
        Set(ByVal value As tFood)
            Dim previousValue As tFood = Me._tFood1.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tFood1.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tFood1.Entity = Nothing
                    previousValue.tOrderLines1.Remove(Me)
                End If
                Me._tFood1.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tOrderLines1.Add(Me)
                    Me._BundleID = value.ID
                Else
                    Me._BundleID = New System.Nullable(Of Decimal)
                End If
                Me.SendPropertyChanged("tFood1")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' PropertyChangingEvent is the hidden delegate field Visual Basic creates for the event; it is
    ''' Nothing when no handler is attached, and then nothing is raised.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the Changing side, a new args object carrying the property name is built for each
    ''' notification.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Called by the EntitySet when a variation is added; it raises Changing on this line, then
    ''' points the child's back reference here so both sides agree.
    ''' </summary>
    Private Sub attach_tOLVariations(ByVal entity As tOLVariation)
        Me.SendPropertyChanging()
        entity.tOrderLine = Me
    End Sub

    ''' <summary>
    ''' Called when a variation is removed from the collection; it clears the child's back
    ''' reference.
    ''' </summary>
    Private Sub detach_tOLVariations(ByVal entity As tOLVariation)
        Me.SendPropertyChanging()
        entity.tOrderLine = Nothing
    End Sub

    ''' <summary>
    ''' Same attach pattern for food lines.
    ''' </summary>
    Private Sub attach_tOLFoodLines(ByVal entity As tOLFoodLine)
        Me.SendPropertyChanging()
        entity.tOrderLine = Me
    End Sub

    Private Sub detach_tOLFoodLines(ByVal entity As tOLFoodLine)
        Me.SendPropertyChanging()
        entity.tOrderLine = Nothing
    End Sub

    ''' <summary>
    ''' Same attach pattern for bundles; the remaining pairs below follow it for toppings, VAT rows
    ''' and kitchen queue entries.
    ''' </summary>
    Private Sub attach_tOLBundles(ByVal entity As tOLBundle)
        Me.SendPropertyChanging()
        entity.tOrderLine = Me
    End Sub

    Private Sub detach_tOLBundles(ByVal entity As tOLBundle)
        Me.SendPropertyChanging()
        entity.tOrderLine = Nothing
    End Sub

    Private Sub attach_tOLToppings(ByVal entity As tOLTopping)
        Me.SendPropertyChanging()
        entity.tOrderLine = Me
    End Sub

    Private Sub detach_tOLToppings(ByVal entity As tOLTopping)
        Me.SendPropertyChanging()
        entity.tOrderLine = Nothing
    End Sub

    Private Sub attach_tOLVATs(ByVal entity As tOLVAT)
        Me.SendPropertyChanging()
        entity.tOrderLine = Me
    End Sub

    Private Sub detach_tOLVATs(ByVal entity As tOLVAT)
        Me.SendPropertyChanging()
        entity.tOrderLine = Nothing
    End Sub

    ''' <summary>
    ''' Kitchen queue rows attach and detach the same way as the other child collections.
    ''' </summary>
    Private Sub attach_tKitchenQueues(ByVal entity As tKitchenQueue)
        Me.SendPropertyChanging()
        entity.tOrderLine = Me
    End Sub

    Private Sub detach_tKitchenQueues(ByVal entity As tKitchenQueue)
        Me.SendPropertyChanging()
        entity.tOrderLine = Nothing
    End Sub
End Class

''' <summary>
''' Maps the class to dbo.tTable; it is a parent of tOrder rows through TableID and a child of
''' tTableArea through TableAreaID.
''' </summary>
<System.Data.Linq.Mapping.Table(Name:="dbo.tTable")>
Public Class tTable
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' A separate shared empty-name args object for this class, used in the same way as in
    ''' tOrderLine.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _ID As Decimal

    Private _TableAreaID As System.Nullable(Of Decimal)

    Private _Descr As String

    Private _dSeatNo As System.Nullable(Of Decimal)

    ''' <summary>
    ''' Flag column; nothing in this class reads it or filters by it.
    ''' </summary>
    Private _IsDeleted As Boolean

    Private _tOrders As EntitySet(Of tOrder)

    Private _tTableArea As EntityRef(Of tTableArea)

    ''' <summary>
    ''' Sets up the order collection with its callbacks and an empty area reference, so TableAreaID
    ''' can be set until an area is loaded or assigned.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tOrders = New EntitySet(Of tOrder)(AddressOf attach_tOrders, AddressOf detach_tOrders)
        Me._tTableArea = New EntityRef(Of tTableArea)()
    End Sub

    ''' <summary>
    ''' Identity key copied back after insert, as for tOrderLine.ID.
    ''' </summary>
    <System.Data.Linq.Mapping.Column(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Decimal(18,0) NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property ID() As Decimal
        Get
            Return Me._ID
        End Get
        Set(ByVal value As Decimal)
            If ((Me._ID = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._ID = value
                Me.SendPropertyChanged("ID")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.Column(Storage:="_TableAreaID", DbType:="Decimal(18,0)")>
    Public Property TableAreaID() As System.Nullable(Of Decimal)
        Get
            Return Me._TableAreaID
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._TableAreaID.Equals(value) = False) Then
                ' Changing the raw area key after the reference is loaded or assigned throws;
                ' reassign tTableArea instead.
                If Me._tTableArea.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._TableAreaID = value
                Me.SendPropertyChanged("TableAreaID")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.Column(Storage:="_Descr", DbType:="NVarChar(100)")>
    Public Property Descr() As String
        Get
            Return Me._Descr
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Descr, value) = False) Then
                Me.SendPropertyChanging()
                Me._Descr = value
                Me.SendPropertyChanged("Descr")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable decimal with ten fractional digits, so the seat value need not be a whole number.
    ''' </summary>
    <System.Data.Linq.Mapping.Column(Storage:="_dSeatNo", DbType:="Decimal(25,10)")>
    Public Property dSeatNo() As System.Nullable(Of Decimal)
        Get
            Return Me._dSeatNo
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._dSeatNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._dSeatNo = value
                Me.SendPropertyChanged("dSeatNo")
            End If
        End Set
    End Property

    <System.Data.Linq.Mapping.Column(Storage:="_IsDeleted", DbType:="Bit NOT NULL")>
    Public Property IsDeleted() As Boolean
        Get
            Return Me._IsDeleted
        End Get
        Set(ByVal value As Boolean)
            If ((Me._IsDeleted = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._IsDeleted = value
                Me.SendPropertyChanged("IsDeleted")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Holds the tOrder rows whose TableID equals this table's ID; Assign in the setter runs the
    ''' callbacks below.
    ''' </summary>
    <System.Data.Linq.Mapping.Association(Name:="tTable_tOrder", Storage:="_tOrders", ThisKey:="ID", OtherKey:="TableID")>
    Public Property tOrders() As EntitySet(Of tOrder)
        Get
            Return Me._tOrders
        End Get
        Set(ByVal value As EntitySet(Of tOrder))
            Me._tOrders.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Child side of the area link: TableAreaID points at tTableArea.ID.
    ''' </summary>
    <System.Data.Linq.Mapping.Association(Name:="tTableArea_tTable", Storage:="_tTableArea", ThisKey:="TableAreaID", OtherKey:="ID", IsForeignKey:=True)>
    Public Property tTableArea() As tTableArea
        Get
            Return Me._tTableArea.Entity
        End Get
        Set(ByVal value As tTableArea)
            Dim previousValue As tTableArea = Me._tTableArea.Entity
            ' The unassigned-reference test lets the first assignment through even when the old
            ' and new values are equal.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tTableArea.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    ' Cleared before removal from the old area's tTables so that any callback into
                    ' this setter finds no change.
                    Me._tTableArea.Entity = Nothing
                    previousValue.tTables.Remove(Me)
                End If
                Me._tTableArea.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tTables.Add(Me)
                    ' Direct field write, since TableAreaID would now throw; clearing the area
                    ' leaves a null key.
                    Me._TableAreaID = value.ID
                Else
                    Me._TableAreaID = New System.Nullable(Of Decimal)
                End If
                Me.SendPropertyChanged("tTableArea")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raises Changing with the shared empty-name args only when a handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Builds named args per call, only when someone is listening.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Runs when an order is added to tOrders; it points the order's tTable at this table.
    ''' </summary>
    Private Sub attach_tOrders(ByVal entity As tOrder)
        Me.SendPropertyChanging()
        entity.tTable = Me
    End Sub

    ''' <summary>
    ''' Runs when an order is removed from tOrders; it clears the order's tTable.
    ''' </summary>
    Private Sub detach_tOrders(ByVal entity As tOrder)
        Me.SendPropertyChanging()
        entity.tTable = Nothing
    End Sub
End Class

#End Region
