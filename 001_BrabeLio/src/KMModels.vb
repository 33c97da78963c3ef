' Maps three database tables to LINQ to SQL entity classes: tPersonWaiter, tOrderTypeForceField
' and tFoodBundle. Each column setter ignores a value equal to the current one; otherwise it
' raises PropertyChanging, writes the backing field, then raises PropertyChanged with the property
' name, so a change tracker can capture the original value first. Each class has a nullable
' foreign-key column paired with an EntityRef association. Setting the association keeps the
' parent's child collection and the key field in step, and once the reference is loaded or
' assigned, writing the raw key throws. tFoodBundle also owns an EntitySet of detail rows whose
' attach and detach callbacks keep each detail's back reference pointing at the bundle.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tPersonWaiter")>  _
Partial Public Class tPersonWaiter
   Implements INotifyPropertyChanging, INotifyPropertyChanged
    
    ''' <summary>
    ''' One shared args instance with an empty property name is reused for every PropertyChanging
    ''' raise, so nothing is allocated per change, but listeners cannot tell from it which property
    ''' is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    ''' <summary>
    ''' Identity primary key generated by the database; AutoSync.OnInsert copies the generated value
    ''' back after insert, so a new object holds 0 here until it has been submitted.
    ''' </summary>
    Private _ID As Decimal
    
    ''' <summary>
    ''' Nullable key mirrored by _tPerson; Nothing means no person is linked and is stored as NULL.
    ''' </summary>
    Private _PersonID As System.Nullable(Of Decimal)
    
    Private _isdeleted As Boolean
    
    Private _tPerson As EntityRef(Of tPerson)
    
    Public Sub New()
        MyBase.New
        ' Leaves the reference at its default state, where HasLoadedOrAssignedValue is False until
        ' the association is loaded or assigned; the PersonID and tPerson setters both branch on
        ' that flag.
        Me._tPerson = CType(Nothing,EntityRef(Of tPerson))
        ' Partial method hook; another part of the class may give it a body, and without one the
        ' call does nothing.
        OnCreated
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Decimal(18,0) NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
    Public Property ID() As Decimal
        Get
            Return Me._ID
        End Get
        Set
            ' Plain Decimal comparison, so writing 5 over an existing 5 raises no events and
            ' records no change.
            If ((Me._ID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._ID = value
                Me.SendPropertyChanged("ID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PersonID", DbType:="Decimal(18,0)")>  _
    Public Property PersonID() As System.Nullable(Of Decimal)
        Get
            Return Me._PersonID
        End Get
        Set
            ' Nullable Equals treats two Nothing values as equal, so Nothing over Nothing is a
            ' no-op while Nothing over 3 counts as a change.
            If (Me._PersonID.Equals(value) = false) Then
                ' Once the tPerson reference is loaded or assigned, the key may only change
                ' through the tPerson property; writing it directly would leave key and reference
                ' disagreeing, so the setter throws instead.
                If Me._tPerson.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                ' The changing event must come before the field write so a tracker listening to it
                ' can still read the old value.
                Me.SendPropertyChanging
                Me._PersonID = value
                Me.SendPropertyChanged("PersonID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_isdeleted", DbType:="Bit NOT NULL")>  _
    Public Property isdeleted() As Boolean
        Get
            Return Me._isdeleted
        End Get
        Set
            If ((Me._isdeleted = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._isdeleted = value
                Me.SendPropertyChanged("isdeleted")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tPerson_tPersonWaiter", Storage:="_tPerson", ThisKey:="PersonID", OtherKey:="ID", IsForeignKey:=true)>  _
    Public Property tPerson() As tPerson
        Get
            Return Me._tPerson.Entity
        End Get
        Set
            Dim previousValue As tPerson = Me._tPerson.Entity
            ' Also runs when no value has been loaded or assigned yet, so assigning Nothing to a
            ' fresh object still marks the reference as assigned.
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tPerson.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    ' The reference is cleared before Remove, so a re-entrant set of tPerson
                    ' during Remove finds no previous value and does not try to remove this waiter
                    ' again.
                    Me._tPerson.Entity = Nothing
                    previousValue.tPersonWaiters.Remove(Me)
                End If
                Me._tPerson.Entity = value
                If (Not (value) Is Nothing) Then
                    ' The new parent's collection gains this waiter before the key is copied from
                    ' the parent's ID.
                    value.tPersonWaiters.Add(Me)
                    ' Written to the field directly, because the PersonID setter would throw now
                    ' that the reference is assigned. A parent with ID 7 gives a key of 7; an
                    ' unsaved parent still has ID 0 at this point.
                    Me._PersonID = value.ID
                Else
                    ' Unlinking sets the key to Nothing, so the column is saved as NULL.
                    Me._PersonID = CType(Nothing,System.Nullable(Of Decimal))
                End If
                ' Only the association name is reported; PersonID changes here without its own
                ' PropertyChanged event.
                Me.SendPropertyChanged("tPerson")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden delegate field behind the event and is Nothing while
        ' no handler is subscribed.
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            ' A new args object is built per call so each notification carries the name of the
            ' property that changed.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
    Partial Private Sub OnCreated()
    End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tOrderTypeForceField")>  _
Partial Public Class tOrderTypeForceField
   Implements INotifyPropertyChanging, INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _ID As Decimal
    
    ''' <summary>
    ''' Nullable key mirrored by _tOrderType; it is set either here or through the tOrderType
    ''' association, never both once the reference is assigned.
    ''' </summary>
    Private _OrderTypeID As System.Nullable(Of Decimal)
    
    ''' <summary>
    ''' Int NOT NULL column; on a new object it holds 0 until set.
    ''' </summary>
    Private _iFieldStatus As Integer
    
    Private _iCustomerField As Integer
    
    Private _tOrderType As EntityRef(Of tOrderType)
    
    Public Sub New()
        MyBase.New
        Me._tOrderType = CType(Nothing,EntityRef(Of tOrderType))
        OnCreated
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Decimal(18,0) NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
    Public Property ID() As Decimal
        Get
            Return Me._ID
        End Get
        Set
            If ((Me._ID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._ID = value
                Me.SendPropertyChanged("ID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OrderTypeID", DbType:="Decimal(18,0)")>  _
    Public Property OrderTypeID() As System.Nullable(Of Decimal)
        Get
            Return Me._OrderTypeID
        End Get
        Set
            If (Me._OrderTypeID.Equals(value) = false) Then
                ' Same rule as the other foreign keys: after tOrderType is loaded or assigned,
                ' only the association setter may change this key.
                If Me._tOrderType.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._OrderTypeID = value
                Me.SendPropertyChanged("OrderTypeID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_iFieldStatus", DbType:="Int NOT NULL")>  _
    Public Property iFieldStatus() As Integer
        Get
            Return Me._iFieldStatus
        End Get
        Set
            If ((Me._iFieldStatus = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._iFieldStatus = value
                Me.SendPropertyChanged("iFieldStatus")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_iCustomerField", DbType:="Int NOT NULL")>  _
    Public Property iCustomerField() As Integer
        Get
            Return Me._iCustomerField
        End Get
        Set
            If ((Me._iCustomerField = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._iCustomerField = value
                Me.SendPropertyChanged("iCustomerField")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tOrderType_tOrderTypeForceField", Storage:="_tOrderType", ThisKey:="OrderTypeID", OtherKey:="ID", IsForeignKey:=true)>  _
    Public Property tOrderType() As tOrderType
        Get
            Return Me._tOrderType.Entity
        End Get
        Set
            Dim previousValue As tOrderType = Me._tOrderType.Entity
            ' Equal entities are skipped only when a value was already loaded or assigned,
            ' matching the tPerson association on the waiter class.
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tOrderType.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    ' The old parent is detached from this side first, then this row is removed
                    ' from that parent's tOrderTypeForceFields.
                    Me._tOrderType.Entity = Nothing
                    previousValue.tOrderTypeForceFields.Remove(Me)
                End If
                Me._tOrderType.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tOrderTypeForceFields.Add(Me)
                    ' The key tracks the new parent's ID directly; assigning Nothing below sets it
                    ' back to Nothing.
                    Me._OrderTypeID = value.ID
                Else
                    Me._OrderTypeID = CType(Nothing,System.Nullable(Of Decimal))
                End If
                Me.SendPropertyChanged("tOrderType")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
    Partial Private Sub OnCreated()
    End Sub
End Class


''' <summary>
''' This table holds the list of bundles for a menu item, which have options
''' described in the tFoodBundleDetail table
''' </summary>
''' <remarks></remarks>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tFoodBundle")>  _
Partial Public Class tFoodBundle
   Implements INotifyPropertyChanging, INotifyPropertyChanged
    
    ''' <summary>
    ''' Shared across all bundles; like the other classes, it sends an empty property name on every
    ''' changing event.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _ID As Decimal
    
    ''' <summary>
    ''' Nullable key to the food row, kept in step with _tFood by the tFood setter.
    ''' </summary>
    Private _FoodID As System.Nullable(Of Decimal)
    
    Private _iType As Integer
    
    Private _bFreeToppings As Boolean
    
    Private _bForceAskForToppings As Boolean
    
    Private _IsDeleted As Boolean
    
    ''' <summary>
    ''' One-to-many child collection: details whose FoodBundleID equals this bundle's ID.
    ''' </summary>
    Private _tFoodBundleDetails As EntitySet(Of tFoodBundleDetail)
    
    Private _tFood As EntityRef(Of tFood)
    
    Public Sub New()
        MyBase.New
        ' The callbacks run whenever a detail is added to or removed from the set, so each
        ' detail's back reference follows the collection.
        Me._tFoodBundleDetails = New EntitySet(Of tFoodBundleDetail)(AddressOf Me.attach_tFoodBundleDetails, AddressOf Me.detach_tFoodBundleDetails)
        Me._tFood = CType(Nothing,EntityRef(Of tFood))
        OnCreated
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Decimal(18,0) NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
    Public Property ID() As Decimal
        Get
            Return Me._ID
        End Get
        Set
            If ((Me._ID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._ID = value
                Me.SendPropertyChanged("ID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FoodID", DbType:="Decimal(18,0)")>  _
    Public Property FoodID() As System.Nullable(Of Decimal)
        Get
            Return Me._FoodID
        End Get
        Set
            If (Me._FoodID.Equals(value) = false) Then
                If Me._tFood.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._FoodID = value
                Me.SendPropertyChanged("FoodID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_iType", DbType:="Int NOT NULL")>  _
    Public Property iType() As Integer
        Get
            Return Me._iType
        End Get
        Set
            If ((Me._iType = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._iType = value
                Me.SendPropertyChanged("iType")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_bFreeToppings", DbType:="Bit NOT NULL")>  _
    Public Property bFreeToppings() As Boolean
        Get
            Return Me._bFreeToppings
        End Get
        Set
            If ((Me._bFreeToppings = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._bFreeToppings = value
                Me.SendPropertyChanged("bFreeToppings")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_bForceAskForToppings", DbType:="Bit NOT NULL")>  _
    Public Property bForceAskForToppings() As Boolean
        Get
            Return Me._bForceAskForToppings
        End Get
        Set
            If ((Me._bForceAskForToppings = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._bForceAskForToppings = value
                Me.SendPropertyChanged("bForceAskForToppings")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsDeleted", DbType:="Bit NOT NULL")>  _
    Public Property IsDeleted() As Boolean
        Get
            Return Me._IsDeleted
        End Get
        Set
            If ((Me._IsDeleted = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._IsDeleted = value
                Me.SendPropertyChanged("IsDeleted")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tFoodBundle_tFoodBundleDetail", Storage:="_tFoodBundleDetails", ThisKey:="ID", OtherKey:="FoodBundleID")>  _
    Public Property tFoodBundleDetails() As EntitySet(Of tFoodBundleDetail)
        Get
            Return Me._tFoodBundleDetails
        End Get
        Set
            ' Assign replaces the contents of the existing set instead of swapping the instance,
            ' so the attach and detach callbacks stay in place and run for the items that move.
            Me._tFoodBundleDetails.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tFood_tFoodBundle", Storage:="_tFood", ThisKey:="FoodID", OtherKey:="ID", IsForeignKey:=true)>  _
    Public Property tFood() As tFood
        Get
            Return Me._tFood.Entity
        End Get
        Set
            Dim previousValue As tFood = Me._tFood.Entity
            ' A new tFood is handled like the other parent associations: leave the old parent's
            ' collection, join the new one, copy its ID.
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tFood.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tFood.Entity = Nothing
                    ' Cleared before Remove so any re-entrant set of tFood sees no previous value.
                    previousValue.tFoodBundles.Remove(Me)
                End If
                Me._tFood.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tFoodBundles.Add(Me)
                    ' Copied to the field, not through FoodID, whose setter would throw once
                    ' _tFood is assigned.
                    Me._FoodID = value.ID
                Else
                    Me._FoodID = CType(Nothing,System.Nullable(Of Decimal))
                End If
                Me.SendPropertyChanged("tFood")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
    Partial Private Sub OnCreated()
    End Sub
    
    Private Sub attach_tFoodBundleDetails(ByVal entity As tFoodBundleDetail)
        ' Adding a detail counts as a change to this bundle, so PropertyChanging is raised before
        ' the detail is repointed.
        Me.SendPropertyChanging
        ' Points the detail's own tFoodBundle association at this bundle; any key update on the
        ' detail is left to that setter.
        entity.tFoodBundle = Me
    End Sub
    
    Private Sub detach_tFoodBundleDetails(ByVal entity As tFoodBundleDetail)
        ' Removing a detail from the set raises this bundle's changing event, then clears the
        ' detail's tFoodBundle association.
        Me.SendPropertyChanging
        ' After this the detail has no bundle reference, and the bundle no longer lists it in
        ' tFoodBundleDetails.
        entity.tFoodBundle = Nothing
    End Sub
End Class
