' Maps three order-line child tables to LINQ to SQL entity classes: tOLFoodLine, tOLBundle and
' tOLTopping. Each can point to a parent tOrderLine through OrderLineID, and each also references
' a material, food variation or topping row. Every mapped column is a private field behind a
' property that raises PropertyChanging before a real change and PropertyChanged after it, which
' is how a DataContext notices edits to tracked rows. A foreign key can be set either through its
' ID property or through the matching entity property; once the entity reference is loaded or
' assigned, only the entity property may change it, and that setter keeps the ID field and the
' other side's collection in step. tOLFoodLine also owns a tKitchenQueues collection whose attach
' and detach callbacks point each queue row back at it.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

'''개별라인 테이블
<Table(Name:="dbo.tOLFoodLine")>
Partial Public Class tOLFoodLine
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance with an empty property name serves every changing notification, so
    ''' PropertyChanging never says which property is about to change and costs no allocation per
    ''' call.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _ID As Decimal

    Private _OrderLineID As System.Nullable(Of Decimal)

    Private _MaterialID As System.Nullable(Of Decimal)

    Private _iTimes As System.Nullable(Of Decimal)

    Private _bInclude As Boolean

    Private _dPrice As Decimal

    ''' <summary>
    ''' Backs the second link to tMaterial; it pairs with _tMaterial1, not _tMaterial, so the two
    ''' material IDs on a row are kept apart.
    ''' </summary>
    Private _OriginalMaterialID As System.Nullable(Of Decimal)

    ''' <summary>
    ''' Child rows whose OLFoodLineID equals this row's ID; the set is created once in the
    ''' constructor and never replaced.
    ''' </summary>
    Private _tKitchenQueues As EntitySet(Of tKitchenQueue)

    Private _tMaterial As EntityRef(Of tMaterial)

    ''' <summary>
    ''' A second reference to the same entity type, joined through OriginalMaterialID and listed on
    ''' the material side in tOLFoodLines1 rather than tOLFoodLines.
    ''' </summary>
    Private _tMaterial1 As EntityRef(Of tMaterial)

    Private _tOrderLine As EntityRef(Of tOrderLine)

    Public Sub New()
        MyBase.New()
        ' The callbacks run when a queue row is added to or removed from this set, so the child's
        ' back-reference is updated without the caller setting it.
        Me._tKitchenQueues = New EntitySet(Of tKitchenQueue)(AddressOf Me.attach_tKitchenQueues, AddressOf Me.detach_tKitchenQueues)
        ' A default EntityRef holds no entity and reports HasLoadedOrAssignedValue as False, which
        ' lets the scalar ID setters work on a freshly built row.
        Me._tMaterial = CType(Nothing, EntityRef(Of tMaterial))
        Me._tMaterial1 = CType(Nothing, EntityRef(Of tMaterial))
        Me._tOrderLine = CType(Nothing, EntityRef(Of tOrderLine))
    End Sub

    ''' <summary>
    ''' The database fills this identity column and AutoSync.OnInsert copies it back after insert,
    ''' so on a new row it reads 0 until changes are submitted.
    ''' </summary>
    <Column(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Decimal(18,0) NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property ID() As Decimal
        Get
            Return Me._ID
        End Get
        Set(ByVal value As Decimal)
            ' Setting the same value raises no events, so the change tracker is not told about a
            ' change that did not happen.
            If ((Me._ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._ID = value
                Me.SendPropertyChanged("ID")
            End If
        End Set
    End Property

    <Column(Storage:="_OrderLineID", DbType:="Decimal(18,0)")>
    Public Property OrderLineID() As System.Nullable(Of Decimal)
        Get
            Return Me._OrderLineID
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            ' Nullable Equals treats two empty values as equal, so Nothing to Nothing is skipped,
            ' while 5 to Nothing counts as a change.
            If (Me._OrderLineID.Equals(value) = False) Then
                ' Once tOrderLine has been loaded or assigned, the ID may only change through that
                ' property; otherwise the key and the referenced entity could disagree.
                If Me._tOrderLine.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._OrderLineID = value
                Me.SendPropertyChanged("OrderLineID")
            End If
        End Set
    End Property

    <Column(Storage:="_MaterialID", DbType:="Decimal(18,0)")>
    Public Property MaterialID() As System.Nullable(Of Decimal)
        Get
            Return Me._MaterialID
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._MaterialID.Equals(value) = False) Then
                ' Same rule as for OrderLineID: after tMaterial is loaded or assigned, change the
                ' material only through tMaterial.
                If Me._tMaterial.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._MaterialID = value
                Me.SendPropertyChanged("MaterialID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(25,10) allows 10 digits after the point and 15 before it; null is allowed here,
    ''' unlike dPrice.
    ''' </summary>
    <Column(Storage:="_iTimes", DbType:="Decimal(25,10)")>
    Public Property iTimes() As System.Nullable(Of Decimal)
        Get
            Return Me._iTimes
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._iTimes.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._iTimes = value
                Me.SendPropertyChanged("iTimes")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Bit NOT NULL maps to a plain Boolean, so a new row stores False unless the property is set.
    ''' </summary>
    <Column(Storage:="_bInclude", DbType:="Bit NOT NULL")>
    Public Property bInclude() As Boolean
        Get
            Return Me._bInclude
        End Get
        Set(ByVal value As Boolean)
            If ((Me._bInclude = value) = False) Then
                Me.SendPropertyChanging()
                Me._bInclude = value
                Me.SendPropertyChanged("bInclude")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same precision as iTimes but NOT NULL, so the field defaults to 0 rather than empty.
    ''' </summary>
    <Column(Storage:="_dPrice", DbType:="Decimal(25,10) NOT NULL")>
    Public Property dPrice() As Decimal
        Get
            Return Me._dPrice
        End Get
        Set(ByVal value As Decimal)
            If ((Me._dPrice = value) = False) Then
                Me.SendPropertyChanging()
                Me._dPrice = value
                Me.SendPropertyChanged("dPrice")
            End If
        End Set
    End Property

    <Column(Storage:="_OriginalMaterialID", DbType:="Decimal(18,0)")>
    Public Property OriginalMaterialID() As System.Nullable(Of Decimal)
        Get
            Return Me._OriginalMaterialID
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._OriginalMaterialID.Equals(value) = False) Then
                ' Guards OriginalMaterialID against tMaterial1, its own association, and not
                ' against tMaterial.
                If Me._tMaterial1.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._OriginalMaterialID = value
                Me.SendPropertyChanged("OriginalMaterialID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' ThisKey is this row's ID and OtherKey is the child's OLFoodLineID, so the set lists the
    ''' queue rows that carry this row's ID.
    ''' </summary>
    <Association(Name:="tOLFoodLine_tKitchenQueue", Storage:="_tKitchenQueues", ThisKey:="ID", OtherKey:="OLFoodLineID")>
    Public Property tKitchenQueues() As EntitySet(Of tKitchenQueue)
        Get
            Return Me._tKitchenQueues
        End Get
        Set(ByVal value As EntitySet(Of tKitchenQueue))
            ' Assign fills the existing set from value instead of swapping the field, so the
            ' attach and detach callbacks stay wired.
            Me._tKitchenQueues.Assign(value)
        End Set
    End Property

    <Association(Name:="tMaterial_tOLFoodLine", Storage:="_tMaterial", ThisKey:="MaterialID", OtherKey:="ID", IsForeignKey:=True)>
    Public Property tMaterial() As tMaterial
        Get
            Return Me._tMaterial.Entity
        End Get
        Set(ByVal value As tMaterial)
            Dim previousValue As tMaterial = Me._tMaterial.Entity
            ' The OrElse lets an equal value through when nothing is loaded or assigned yet; on a
            ' new row, setting Nothing still runs, marks the reference as assigned and clears
            ' MaterialID.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tMaterial.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) _
                            = False) Then
                    ' The stored entity is cleared before Remove, so if Remove leads back into
                    ' this setter, no previous value is found and the removal is not repeated.
                    Me._tMaterial.Entity = Nothing
                    previousValue.tOLFoodLines.Remove(Me)
                End If
                ' Order matters: the new entity is stored, this row is added to its tOLFoodLines,
                ' then its ID is copied; for a material with ID 7 replacing one with ID 3,
                ' MaterialID ends as 7.
                Me._tMaterial.Entity = value
                If ((value Is Nothing) _
                            = False) Then
                    value.tOLFoodLines.Add(Me)
                    Me._MaterialID = value.ID
                Else
                    ' Clearing the reference also empties MaterialID, so the key column is written
                    ' as null.
                    Me._MaterialID = New System.Nullable(Of Decimal)()
                End If
                ' Only the association name is reported here, even though MaterialID has changed
                ' too.
                Me.SendPropertyChanged("tMaterial")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as tMaterial, but it reads and writes OriginalMaterialID and the material's
    ''' tOLFoodLines1 collection.
    ''' </summary>
    <Association(Name:="tMaterial_tOLFoodLine1", Storage:="_tMaterial1", ThisKey:="OriginalMaterialID", OtherKey:="ID", IsForeignKey:=True)>
    Public Property tMaterial1() As tMaterial
        Get
            Return Me._tMaterial1.Entity
        End Get
        Set(ByVal value As tMaterial)
            Dim previousValue As tMaterial = Me._tMaterial1.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tMaterial1.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) _
                            = False) Then
                    Me._tMaterial1.Entity = Nothing
                    previousValue.tOLFoodLines1.Remove(Me)
                End If
                Me._tMaterial1.Entity = value
                If ((value Is Nothing) _
                            = False) Then
                    value.tOLFoodLines1.Add(Me)
                    Me._OriginalMaterialID = value.ID
                Else
                    Me._OriginalMaterialID = New System.Nullable(Of Decimal)()
                End If
                Me.SendPropertyChanged("tMaterial1")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Sets the parent order line and keeps OrderLineID equal to its ID; setting Nothing detaches
    ''' the row and leaves OrderLineID empty.
    ''' </summary>
    <Association(Name:="tOrderLine_tOLFoodLine", Storage:="_tOrderLine", ThisKey:="OrderLineID", OtherKey:="ID", IsForeignKey:=True)>
    Public Property tOrderLine() As tOrderLine
        Get
            Return Me._tOrderLine.Entity
        End Get
        Set(ByVal value As tOrderLine)
            Dim previousValue As tOrderLine = Me._tOrderLine.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tOrderLine.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) _
                            = False) Then
                    Me._tOrderLine.Entity = Nothing
                    ' The parent's tOLFoodLines collection is kept in step with this reference, in
                    ' the same order as in tMaterial.
                    previousValue.tOLFoodLines.Remove(Me)
                End If
                Me._tOrderLine.Entity = value
                If ((value Is Nothing) _
                            = False) Then
                    value.tOLFoodLines.Add(Me)
                    Me._OrderLineID = value.ID
                Else
                    Me._OrderLineID = New System.Nullable(Of Decimal)()
                End If
                Me.SendPropertyChanged("tOrderLine")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' PropertyChangingEvent is the hidden backing field of the event, so with no listener nothing
    ''' is raised.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) _
                    = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' The null check skips building a PropertyChangedEventArgs when nobody listens.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) _
                    = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Reports a change on this row first, then points the added queue row back here, which sets
    ''' its key to this row's ID through that row's own setter.
    ''' </summary>
    Private Sub attach_tKitchenQueues(ByVal entity As tKitchenQueue)
        Me.SendPropertyChanging()
        entity.tOLFoodLine = Me
    End Sub

    ''' <summary>
    ''' Clearing the queue row's reference to this row happens when it leaves the set; the queue row
    ''' then has no food line.
    ''' </summary>
    Private Sub detach_tKitchenQueues(ByVal entity As tKitchenQueue)
        Me.SendPropertyChanging()
        entity.tOLFoodLine = Nothing
    End Sub
End Class

'''개별라인번들테이블
<Table(Name:="dbo.tOLBundle")>
Partial Public Class tOLBundle
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Shared empty-name arguments, as in tOLFoodLine, reused for every changing notification of
    ''' this class.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _ID As Decimal

    Private _OrderLineID As System.Nullable(Of Decimal)

    Private _FoodVariationID As System.Nullable(Of Decimal)

    Private _tFoodVariation As EntityRef(Of tFoodVariation)

    Private _tOrderLine As EntityRef(Of tOrderLine)

    ''' <summary>
    ''' Both references start unloaded, so OrderLineID and FoodVariationID can be set directly until
    ''' an entity is assigned.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tFoodVariation = CType(Nothing, EntityRef(Of tFoodVariation))
        Me._tOrderLine = CType(Nothing, EntityRef(Of tOrderLine))
    End Sub

    ''' <summary>
    ''' Identity key read back after insert; 0 on a row not yet saved.
    ''' </summary>
    <Column(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Decimal(18,0) NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property ID() As Decimal
        Get
            Return Me._ID
        End Get
        Set(ByVal value As Decimal)
            If ((Me._ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._ID = value
                Me.SendPropertyChanged("ID")
            End If
        End Set
    End Property

    <Column(Storage:="_OrderLineID", DbType:="Decimal(18,0)")>
    Public Property OrderLineID() As System.Nullable(Of Decimal)
        Get
            Return Me._OrderLineID
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            ' No events on an equal value; after that, tOrderLine blocks a direct change once it
            ' is loaded or assigned.
            If (Me._OrderLineID.Equals(value) = False) Then
                If Me._tOrderLine.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._OrderLineID = value
                Me.SendPropertyChanged("OrderLineID")
            End If
        End Set
    End Property

    <Column(Storage:="_FoodVariationID", DbType:="Decimal(18,0)")>
    Public Property FoodVariationID() As System.Nullable(Of Decimal)
        Get
            Return Me._FoodVariationID
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._FoodVariationID.Equals(value) = False) Then
                ' Once tFoodVariation is loaded or assigned, change the food variation through
                ' that property, not through this ID.
                If Me._tFoodVariation.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._FoodVariationID = value
                Me.SendPropertyChanged("FoodVariationID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Links to a food variation by FoodVariationID; the variation lists this row in its tOLBundles
    ''' collection.
    ''' </summary>
    <Association(Name:="tFoodVariation_tOLBundle", Storage:="_tFoodVariation", ThisKey:="FoodVariationID", OtherKey:="ID", IsForeignKey:=True)>
    Public Property tFoodVariation() As tFoodVariation
        Get
            Return Me._tFoodVariation.Entity
        End Get
        Set(ByVal value As tFoodVariation)
            Dim previousValue As tFoodVariation = Me._tFoodVariation.Entity
            ' Passes when the value differs or when nothing is loaded or assigned yet, so a first
            ' assignment of Nothing still sets the key to null.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tFoodVariation.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) _
                            = False) Then
                    Me._tFoodVariation.Entity = Nothing
                    ' The reference is cleared before leaving the old variation's collection, so a
                    ' call back into this setter finds nothing to remove.
                    previousValue.tOLBundles.Remove(Me)
                End If
                Me._tFoodVariation.Entity = value
                If ((value Is Nothing) _
                            = False) Then
                    value.tOLBundles.Add(Me)
                    Me._FoodVariationID = value.ID
                Else
                    ' Clearing the variation empties FoodVariationID as well.
                    Me._FoodVariationID = New System.Nullable(Of Decimal)()
                End If
                Me.SendPropertyChanged("tFoodVariation")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Keeps the parent order line, its tOLBundles collection and OrderLineID in step in one
    ''' setter.
    ''' </summary>
    <Association(Name:="tOrderLine_tOLBundle", Storage:="_tOrderLine", ThisKey:="OrderLineID", OtherKey:="ID", IsForeignKey:=True)>
    Public Property tOrderLine() As tOrderLine
        Get
            Return Me._tOrderLine.Entity
        End Get
        Set(ByVal value As tOrderLine)
            Dim previousValue As tOrderLine = Me._tOrderLine.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tOrderLine.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) _
                            = False) Then
                    Me._tOrderLine.Entity = Nothing
                    ' Removes this row from the old parent's tOLBundles before it joins the new
                    ' one, so it sits in at most one of them through this setter.
                    previousValue.tOLBundles.Remove(Me)
                End If
                Me._tOrderLine.Entity = value
                If ((value Is Nothing) _
                            = False) Then
                    value.tOLBundles.Add(Me)
                    Me._OrderLineID = value.ID
                Else
                    Me._OrderLineID = New System.Nullable(Of Decimal)()
                End If
                Me.SendPropertyChanged("tOrderLine")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raised only when someone listens; it carries no property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) _
                    = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Builds the arguments only when a listener is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) _
                    = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

'''개별라인토핑테이블
<Table(Name:="dbo.tOLTopping")>
Partial Public Class tOLTopping
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Shared empty-name arguments reused for every changing notification of this class.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _ID As Decimal

    Private _OrderLineID As System.Nullable(Of Decimal)

    Private _ToppingID As System.Nullable(Of Decimal)

    Private _dPrice As Decimal

    ''' <summary>
    ''' Int NOT NULL, so a new row holds 0 until set.
    ''' </summary>
    Private _iPart As Integer

    Private _tTopping As EntityRef(Of tTopping)

    Private _tOrderLine As EntityRef(Of tOrderLine)

    ''' <summary>
    ''' Both references start unloaded, so the scalar foreign keys can be set directly at first.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tTopping = CType(Nothing, EntityRef(Of tTopping))
        Me._tOrderLine = CType(Nothing, EntityRef(Of tOrderLine))
    End Sub

    ''' <summary>
    ''' Identity key filled by the database and copied back after insert.
    ''' </summary>
    <Column(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Decimal(18,0) NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property ID() As Decimal
        Get
            Return Me._ID
        End Get
        Set(ByVal value As Decimal)
            If ((Me._ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._ID = value
                Me.SendPropertyChanged("ID")
            End If
        End Set
    End Property

    <Column(Storage:="_OrderLineID", DbType:="Decimal(18,0)")>
    Public Property OrderLineID() As System.Nullable(Of Decimal)
        Get
            Return Me._OrderLineID
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._OrderLineID.Equals(value) = False) Then
                ' Once tOrderLine is loaded or assigned, only that property may change the parent.
                If Me._tOrderLine.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._OrderLineID = value
                Me.SendPropertyChanged("OrderLineID")
            End If
        End Set
    End Property

    <Column(Storage:="_ToppingID", DbType:="Decimal(18,0)")>
    Public Property ToppingID() As System.Nullable(Of Decimal)
        Get
            Return Me._ToppingID
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._ToppingID.Equals(value) = False) Then
                ' Once tTopping is loaded or assigned, change the topping through it instead of
                ' this ID.
                If Me._tTopping.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._ToppingID = value
                Me.SendPropertyChanged("ToppingID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' NOT NULL with 10 digits after the point; a new row stores 0 unless set.
    ''' </summary>
    <Column(Storage:="_dPrice", DbType:="Decimal(25,10) NOT NULL")>
    Public Property dPrice() As Decimal
        Get
            Return Me._dPrice
        End Get
        Set(ByVal value As Decimal)
            If ((Me._dPrice = value) = False) Then
                Me.SendPropertyChanging()
                Me._dPrice = value
                Me.SendPropertyChanged("dPrice")
            End If
        End Set
    End Property

    <Column(Storage:="_iPart", DbType:="Int NOT NULL")>
    Public Property iPart() As Integer
        Get
            Return Me._iPart
        End Get
        Set(ByVal value As Integer)
            If ((Me._iPart = value) = False) Then
                Me.SendPropertyChanging()
                Me._iPart = value
                Me.SendPropertyChanged("iPart")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Links to a topping by ToppingID; the topping lists this row in its tOLToppings collection.
    ''' </summary>
    <Association(Name:="tTopping_tOLTopping", Storage:="_tTopping", ThisKey:="ToppingID", OtherKey:="ID", IsForeignKey:=True)>
    Public Property tTopping() As tTopping
        Get
            Return Me._tTopping.Entity
        End Get
        Set(ByVal value As tTopping)
            Dim previousValue As tTopping = Me._tTopping.Entity
            ' A first assignment passes even when the value equals the current one, so assigning
            ' Nothing on a new row still empties ToppingID.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tTopping.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) _
                            = False) Then
                    Me._tTopping.Entity = Nothing
                    previousValue.tOLToppings.Remove(Me)
                End If
                Me._tTopping.Entity = value
                If ((value Is Nothing) _
                            = False) Then
                    value.tOLToppings.Add(Me)
                    ' Copies the topping's ID into the key, so ToppingID and tTopping agree after
                    ' this setter.
                    Me._ToppingID = value.ID
                Else
                    Me._ToppingID = New System.Nullable(Of Decimal)()
                End If
                Me.SendPropertyChanged("tTopping")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern for the parent order line, using its tOLToppings collection.
    ''' </summary>
    <Association(Name:="tOrderLine_tOLTopping", Storage:="_tOrderLine", ThisKey:="OrderLineID", OtherKey:="ID", IsForeignKey:=True)>
    Public Property tOrderLine() As tOrderLine
        Get
            Return Me._tOrderLine.Entity
        End Get
        Set(ByVal value As tOrderLine)
            Dim previousValue As tOrderLine = Me._tOrderLine.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tOrderLine.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) _
                            = False) Then
                    Me._tOrderLine.Entity = Nothing
                    previousValue.tOLToppings.Remove(Me)
                End If
                Me._tOrderLine.Entity = value
                If ((value Is Nothing) _
                            = False) Then
                    value.tOLToppings.Add(Me)
                    ' The key follows the parent: assigning an order line with ID 12 sets
                    ' OrderLineID to 12, and Nothing leaves it empty.
                    Me._OrderLineID = value.ID
                Else
                    Me._OrderLineID = New System.Nullable(Of Decimal)()
                End If
                Me.SendPropertyChanged("tOrderLine")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' PropertyChanging is raised only when a handler is attached, with the shared empty-name
    ''' arguments.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) _
                    = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' PropertyChangedEventArgs is created only when a handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) _
                    = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
