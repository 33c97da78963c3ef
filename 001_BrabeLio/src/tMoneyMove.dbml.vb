''' <summary>
''' Maps two database tables to change-tracked entity objects: a stand-alone money-move row that
''' points at a supplier, a user and a parent money move, and the money-move row itself, which
''' points at two orders and owns collections of detail and stand-alone rows. Every setter compares
''' the new value with the stored one and, only when it differs, raises PropertyChanging before
''' writing and PropertyChanged after. Each foreign key exists twice, as a raw nullable key and as
''' an object reference. Writing the reference copies the parent's ID into the key, while writing
''' the raw key after the reference has been loaded or assigned throws. Reference setters and the
''' parent's attach and detach callbacks keep both sides of each link consistent, so a child leaves
''' its old parent's collection and joins the new one.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tMoneyMoveStandAlone")>  _
Public Class tMoneyMoveStandAlone
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' One shared instance is reused for every PropertyChanging raise in this class, so no
    ''' allocation happens per change and listeners cannot learn from it which property is about to
    ''' change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Private _ID As Decimal
    
    ''' <summary>
    ''' Raw key of the parent money move; kept in step with _tMoneyMove by the tMoneyMove setter,
    ''' and locked against direct writes once that reference is loaded or assigned.
    ''' </summary>
    Private _MoneyMoveID As System.Nullable(Of Decimal)
    
    Private _PersonSupplierID As System.Nullable(Of Decimal)
    
    ''' <summary>
    ''' Non-nullable, so a new instance holds 0 here until set; the column is NOT NULL, so that
    ''' default is what gets stored if nothing is assigned.
    ''' </summary>
    Private _OrderDateNo As Decimal
    
    Private _iNumber As Integer
    
    Private _UserID As System.Nullable(Of Decimal)
    
    Private _sNote As String
    
    Private _dtTime As System.Nullable(Of Date)
    
    ''' <summary>
    ''' Lazily loadable reference to the supplier row; its presence, not its value, decides whether
    ''' PersonSupplierID may still be written directly.
    ''' </summary>
    Private _tPersonSupplier As System.Data.Linq.EntityRef(Of tPersonSupplier)
    
    Private _tUser As System.Data.Linq.EntityRef(Of tUser)
    
    Private _tMoneyMove As System.Data.Linq.EntityRef(Of tMoneyMove)
    
    Public Sub New()
        MyBase.New
        ' A default EntityRef is neither loaded nor assigned, so the first assignment to each
        ' reference property runs even when the value is Nothing.
        Me._tPersonSupplier = CType(Nothing,System.Data.Linq.EntityRef(Of tPersonSupplier))
        Me._tUser = CType(Nothing,System.Data.Linq.EntityRef(Of tUser))
        Me._tMoneyMove = CType(Nothing,System.Data.Linq.EntityRef(Of tMoneyMove))
    End Sub
    
    ''' <summary>
    ''' Filled by the database identity on insert and read back after the insert, so it stays 0 on
    ''' an instance that has not been inserted yet.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Decimal(18,0) NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
    Public Property ID() As Decimal
        Get
            Return Me._ID
        End Get
        Set
            ' Skipping equal values means setting the same number twice raises no events and marks
            ' nothing as changed.
            If ((Me._ID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._ID = value
                Me.SendPropertyChanged("ID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MoneyMoveID", DbType:="Decimal(18,0)")>  _
    Public Property MoneyMoveID() As System.Nullable(Of Decimal)
        Get
            Return Me._MoneyMoveID
        End Get
        Set
            ' Nullable Equals treats two Nothing values as equal and Nothing versus any number as
            ' different, so clearing an already empty key does nothing.
            If (Me._MoneyMoveID.Equals(value) = false) Then
                ' Example: after tMoneyMove is set to a parent with ID 7, MoneyMoveID is 7 and
                ' setting it to 8 throws here. Even after the reference is set back to Nothing it
                ' still counts as assigned, so the raw key stays locked.
                If Me._tMoneyMove.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                ' The changing notification must come before the write so a listener can still see
                ' the old value.
                Me.SendPropertyChanging
                Me._MoneyMoveID = value
                Me.SendPropertyChanged("MoneyMoveID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PersonSupplierID", DbType:="Decimal(18,0)")>  _
    Public Property PersonSupplierID() As System.Nullable(Of Decimal)
        Get
            Return Me._PersonSupplierID
        End Get
        Set
            If (Me._PersonSupplierID.Equals(value) = false) Then
                ' Same lock as MoneyMoveID: once the supplier reference is loaded or assigned,
                ' change the supplier through tPersonSupplier instead of the key.
                If Me._tPersonSupplier.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._PersonSupplierID = value
                Me.SendPropertyChanged("PersonSupplierID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OrderDateNo", DbType:="Decimal(18,0) NOT NULL")>  _
    Public Property OrderDateNo() As Decimal
        Get
            Return Me._OrderDateNo
        End Get
        Set
            If ((Me._OrderDateNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._OrderDateNo = value
                Me.SendPropertyChanged("OrderDateNo")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Plain NOT NULL integer column with no link to other rows; only the equality check guards the
    ''' events.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_iNumber", DbType:="Int NOT NULL")>  _
    Public Property iNumber() As Integer
        Get
            Return Me._iNumber
        End Get
        Set
            If ((Me._iNumber = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._iNumber = value
                Me.SendPropertyChanged("iNumber")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UserID", DbType:="Decimal(18,0)")>  _
    Public Property UserID() As System.Nullable(Of Decimal)
        Get
            Return Me._UserID
        End Get
        Set
            If (Me._UserID.Equals(value) = false) Then
                ' Same lock as the other keys, tied to the tUser reference.
                If Me._tUser.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._UserID = value
                Me.SendPropertyChanged("UserID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_sNote", DbType:="NVarChar(100)")>  _
    Public Property sNote() As String
        Get
            Return Me._sNote
        End Get
        Set
            ' The shared String.Equals accepts Nothing on either side; Nothing and an empty string
            ' compare as different, so switching between them is a real change.
            If (String.Equals(Me._sNote, value) = false) Then
                Me.SendPropertyChanging
                Me._sNote = value
                Me.SendPropertyChanged("sNote")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_dtTime", DbType:="DateTime")>  _
    Public Property dtTime() As System.Nullable(Of Date)
        Get
            Return Me._dtTime
        End Get
        Set
            ' Nothing and a set date compare as different, so clearing the time raises both
            ' events.
            If (Me._dtTime.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._dtTime = value
                Me.SendPropertyChanged("dtTime")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tPersonSupplier_tMoneyMoveStandAlone", Storage:="_tPersonSupplier", ThisKey:="PersonSupplierID", OtherKey:="ID", IsForeignKey:=true)>  _
    Public Property tPersonSupplier() As tPersonSupplier
        Get
            Return Me._tPersonSupplier.Entity
        End Get
        Set
            Dim previousValue As tPersonSupplier = Me._tPersonSupplier.Entity
            ' The OrElse branch lets a first assignment of Nothing through, which marks the
            ' reference as assigned and writes Nothing into PersonSupplierID.
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tPersonSupplier.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                ' The reference is cleared before the row is taken out of the old supplier's
                ' collection, so any callback triggered by that removal finds no supplier here to
                ' compare against.
                If (Not (previousValue) Is Nothing) Then
                    Me._tPersonSupplier.Entity = Nothing
                    previousValue.tMoneyMoveStandAlones.Remove(Me)
                End If
                Me._tPersonSupplier.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tMoneyMoveStandAlones.Add(Me)
                    ' The key is copied from the supplier's ID at this moment; later changes to
                    ' that ID are not copied here by this setter.
                    Me._PersonSupplierID = value.ID
                Else
                    Me._PersonSupplierID = CType(Nothing,System.Nullable(Of Decimal))
                End If
                Me.SendPropertyChanged("tPersonSupplier")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tUser_tMoneyMoveStandAlone", Storage:="_tUser", ThisKey:="UserID", OtherKey:="ID", IsForeignKey:=true)>  _
    Public Property tUser() As tUser
        Get
            Return Me._tUser.Entity
        End Get
        Set
            Dim previousValue As tUser = Me._tUser.Entity
            ' Same flow as tPersonSupplier: detach from the old user, attach to the new one, then
            ' copy or clear UserID.
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tUser.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tUser.Entity = Nothing
                    previousValue.tMoneyMoveStandAlones.Remove(Me)
                End If
                Me._tUser.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tMoneyMoveStandAlones.Add(Me)
                    Me._UserID = value.ID
                Else
                    Me._UserID = CType(Nothing,System.Nullable(Of Decimal))
                End If
                Me.SendPropertyChanged("tUser")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tMoneyMove_tMoneyMoveStandAlone", Storage:="_tMoneyMove", ThisKey:="MoneyMoveID", OtherKey:="ID", IsForeignKey:=true)>  _
    Public Property tMoneyMove() As tMoneyMove
        Get
            Return Me._tMoneyMove.Entity
        End Get
        Set
            ' previousValue is read before anything changes, so the old parent can still be
            ' reached for the removal below.
            Dim previousValue As tMoneyMove = Me._tMoneyMove.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tMoneyMove.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    ' Clearing the entity first matters: Remove runs the old parent's detach
                    ' callback, which sets tMoneyMove to Nothing again, and that nested call sees
                    ' Nothing equal to Nothing on an assigned reference and returns without work.
                    Me._tMoneyMove.Entity = Nothing
                    previousValue.tMoneyMoveStandAlones.Remove(Me)
                End If
                ' Set before Add for the same reason: Add runs attach_tMoneyMoveStandAlones, whose
                ' nested assignment finds the same parent already stored and does nothing, so the
                ' setter does not loop.
                Me._tMoneyMove.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tMoneyMoveStandAlones.Add(Me)
                    ' For a parent not yet inserted its ID is still 0, so 0 is what gets copied
                    ' here.
                    Me._MoneyMoveID = value.ID
                Else
                    ' Clearing the reference also clears the raw key, so both sides agree that the
                    ' row has no parent.
                    Me._MoneyMoveID = CType(Nothing,System.Nullable(Of Decimal))
                End If
                Me.SendPropertyChanged("tMoneyMove")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Raises only when a handler is attached; overridable so a derived class can add work to every
    ''' change.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    ''' <summary>
    ''' A new args object is built for each raise because, unlike the changing event, it carries the
    ''' property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' Parent money-move row: owns two child collections and references one order through OrderID and
''' another through LinkOrderID.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tMoneyMove")>  _
Public Class tMoneyMove
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Shared, like the one in the stand-alone class, and reused for every PropertyChanging raise.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Private _ID As Decimal
    
    Private _OrderID As System.Nullable(Of Decimal)
    
    Private _LinkOrderID As System.Nullable(Of Decimal)
    
    ''' <summary>
    ''' Collection of detail rows whose MoneyMoveID equals this ID; adds and removes route through
    ''' the attach and detach callbacks set up in the constructor.
    ''' </summary>
    Private _tMoneyMoveDetails As System.Data.Linq.EntitySet(Of tMoneyMoveDetail)
    
    Private _tMoneyMoveStandAlones As System.Data.Linq.EntitySet(Of tMoneyMoveStandAlone)
    
    Private _tOrder As System.Data.Linq.EntityRef(Of tOrder)
    
    ''' <summary>
    ''' Second reference to the same order table, bound to LinkOrderID; it uses the order's
    ''' tMoneyMoves1 collection, not tMoneyMoves.
    ''' </summary>
    Private _tOrder1 As System.Data.Linq.EntityRef(Of tOrder)
    
    Public Sub New()
        MyBase.New
        ' The callbacks are bound here, so every Add or Remove on the set also fixes the child's
        ' back-reference.
        Me._tMoneyMoveDetails = New System.Data.Linq.EntitySet(Of tMoneyMoveDetail)(AddressOf Me.attach_tMoneyMoveDetails, AddressOf Me.detach_tMoneyMoveDetails)
        Me._tMoneyMoveStandAlones = New System.Data.Linq.EntitySet(Of tMoneyMoveStandAlone)(AddressOf Me.attach_tMoneyMoveStandAlones, AddressOf Me.detach_tMoneyMoveStandAlones)
        Me._tOrder = CType(Nothing,System.Data.Linq.EntityRef(Of tOrder))
        Me._tOrder1 = CType(Nothing,System.Data.Linq.EntityRef(Of tOrder))
    End Sub
    
    ''' <summary>
    ''' Database-generated identity; children copy this value into their own key when linked.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Decimal(18,0) NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OrderID", DbType:="Decimal(18,0)")>  _
    Public Property OrderID() As System.Nullable(Of Decimal)
        Get
            Return Me._OrderID
        End Get
        Set
            If (Me._OrderID.Equals(value) = false) Then
                ' Once tOrder is loaded or assigned, OrderID can only change through that
                ' reference.
                If Me._tOrder.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._OrderID = value
                Me.SendPropertyChanged("OrderID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LinkOrderID", DbType:="Decimal(18,0)")>  _
    Public Property LinkOrderID() As System.Nullable(Of Decimal)
        Get
            Return Me._LinkOrderID
        End Get
        Set
            If (Me._LinkOrderID.Equals(value) = false) Then
                ' Locked by tOrder1, not tOrder, because LinkOrderID belongs to the second
                ' association.
                If Me._tOrder1.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._LinkOrderID = value
                Me.SendPropertyChanged("LinkOrderID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tMoneyMove_tMoneyMoveDetail", Storage:="_tMoneyMoveDetails", ThisKey:="ID", OtherKey:="MoneyMoveID")>  _
    Public Property tMoneyMoveDetails() As System.Data.Linq.EntitySet(Of tMoneyMoveDetail)
        Get
            Return Me._tMoneyMoveDetails
        End Get
        Set
            ' Assign replaces the contents of the existing set rather than the set object itself,
            ' so the callbacks bound in the constructor stay in place and run for the items added
            ' and removed.
            Me._tMoneyMoveDetails.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tMoneyMove_tMoneyMoveStandAlone", Storage:="_tMoneyMoveStandAlones", ThisKey:="ID", OtherKey:="MoneyMoveID")>  _
    Public Property tMoneyMoveStandAlones() As System.Data.Linq.EntitySet(Of tMoneyMoveStandAlone)
        Get
            Return Me._tMoneyMoveStandAlones
        End Get
        Set
            ' Same as tMoneyMoveDetails: contents are replaced in place and each moved row passes
            ' through the stand-alone callbacks.
            Me._tMoneyMoveStandAlones.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tOrder_tMoneyMove", Storage:="_tOrder", ThisKey:="OrderID", OtherKey:="ID", IsForeignKey:=true)>  _
    Public Property tOrder() As tOrder
        Get
            Return Me._tOrder.Entity
        End Get
        Set
            Dim previousValue As tOrder = Me._tOrder.Entity
            ' As in the child class, a first assignment of Nothing still runs and records the
            ' reference as assigned.
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tOrder.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tOrder.Entity = Nothing
                    ' The old order loses this row from its tMoneyMoves collection before the new
                    ' order gains it.
                    previousValue.tMoneyMoves.Remove(Me)
                End If
                Me._tOrder.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tMoneyMoves.Add(Me)
                    Me._OrderID = value.ID
                Else
                    Me._OrderID = CType(Nothing,System.Nullable(Of Decimal))
                End If
                Me.SendPropertyChanged("tOrder")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tOrder_tMoneyMove1", Storage:="_tOrder1", ThisKey:="LinkOrderID", OtherKey:="ID", IsForeignKey:=true)>  _
    Public Property tOrder1() As tOrder
        Get
            Return Me._tOrder1.Entity
        End Get
        Set
            Dim previousValue As tOrder = Me._tOrder1.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tOrder1.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tOrder1.Entity = Nothing
                    ' Uses tMoneyMoves1 so the row is removed from the collection that belongs to
                    ' the LinkOrderID association.
                    previousValue.tMoneyMoves1.Remove(Me)
                End If
                Me._tOrder1.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tMoneyMoves1.Add(Me)
                    ' LinkOrderID takes the new order's current ID; with Nothing it is cleared
                    ' below.
                    Me._LinkOrderID = value.ID
                Else
                    Me._LinkOrderID = CType(Nothing,System.Nullable(Of Decimal))
                End If
                Me.SendPropertyChanged("tOrder1")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            ' Same shared args as every other changing raise in this class.
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
    
    ''' <summary>
    ''' The parent first reports its own change, then points the child's back-reference at itself so
    ''' the child's key follows.
    ''' </summary>
    Private Sub attach_tMoneyMoveDetails(ByVal entity As tMoneyMoveDetail)
        Me.SendPropertyChanging
        entity.tMoneyMove = Me
    End Sub
    
    Private Sub detach_tMoneyMoveDetails(ByVal entity As tMoneyMoveDetail)
        Me.SendPropertyChanging
        ' Setting the back-reference to Nothing clears the child's MoneyMoveID through that
        ' reference setter.
        entity.tMoneyMove = Nothing
    End Sub
    
    Private Sub attach_tMoneyMoveStandAlones(ByVal entity As tMoneyMoveStandAlone)
        Me.SendPropertyChanging
        ' In the stand-alone setter this copies ID into MoneyMoveID. When the add started from the
        ' child's own setter, the reference already equals Me, so this assignment does nothing.
        entity.tMoneyMove = Me
    End Sub
    
    Private Sub detach_tMoneyMoveStandAlones(ByVal entity As tMoneyMoveStandAlone)
        Me.SendPropertyChanging
        ' Clears the stand-alone row's parent and its MoneyMoveID through the tMoneyMove setter; a
        ' no-op when that setter already cleared the reference first.
        entity.tMoneyMove = Nothing
    End Sub
End Class
