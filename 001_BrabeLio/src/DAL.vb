' Maps the database tables dbo.tPerson, dbo.tPersonContact and dbo.tPersonDriver to LINQ to SQL
' entity classes, with one property per mapped column and association properties that link a
' person to its child rows through PersonID. tPerson holds an EntitySet per child kind, and each
' child holds an EntityRef back to its person. Both ends of a link stay in step: the EntitySet
' attach and detach callbacks set the child's tPerson property, and the child's tPerson setter
' adds or removes itself in the parent's set and copies the parent ID into PersonID. Every setter
' raises PropertyChanging before writing and PropertyChanged after, and only when the value really
' differs, which is what a DataContext uses to track changes.
Option Strict Off
Option Explicit On

Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tPerson")>  _
Public Class tPerson
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    
    ''' <summary>
    ''' Shared instance reused for every PropertyChanging raise, so no arguments object is allocated
    ''' per change; its empty name means listeners are not told which property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    ''' <summary>
    ''' Database identity key; it stays at zero on a new object until an insert, when
    ''' AutoSync.OnInsert copies the generated value back into this field.
    ''' </summary>
    Private _ID As Decimal
    
    Private _tUsers As EntitySet(Of tUser)
    
    Private _tPersonContacts As EntitySet(Of tPersonContact)
    
    Private _tPersonDrivers As EntitySet(Of tPersonDriver)
    
    Private _tPersonWaiters As EntitySet(Of tPersonWaiter)
    
    Private _tPersonSuppliers As EntitySet(Of tPersonSupplier)
    
    ''' <summary>
    ''' Each child set gets this object's attach and detach handlers, so adding a child to a set or
    ''' removing one also rewrites that child's back reference.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me._tUsers = New EntitySet(Of tUser)(AddressOf Me.attach_tUsers, AddressOf Me.detach_tUsers)
        Me._tPersonContacts = New EntitySet(Of tPersonContact)(AddressOf Me.attach_tPersonContacts, AddressOf Me.detach_tPersonContacts)
        Me._tPersonDrivers = New EntitySet(Of tPersonDriver)(AddressOf Me.attach_tPersonDrivers, AddressOf Me.detach_tPersonDrivers)
        Me._tPersonWaiters = New EntitySet(Of tPersonWaiter)(AddressOf Me.attach_tPersonWaiters, AddressOf Me.detach_tPersonWaiters)
        Me._tPersonSuppliers = New EntitySet(Of tPersonSupplier)(AddressOf Me.attach_tPersonSuppliers, AddressOf Me.detach_tPersonSuppliers)
    End Sub
    
    ''' <summary>
    ''' IsDbGenerated plus AutoSync.OnInsert means the database supplies the value and LINQ to SQL
    ''' writes it straight into _ID through Storage, without going through this setter.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Decimal(18,0) NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
    Public Property ID() As Decimal
        Get
            Return Me._ID
        End Get
        Set
            If (Me._ID <> value) Then
                Me.SendPropertyChanging
                Me._ID = value
                Me.SendPropertyChanged("ID")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The user rows whose PersonID equals this ID. The setter calls Assign, which replaces the
    ''' contents of the existing set rather than the set object, so the attach and detach handlers
    ''' stay wired.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tPerson_tUser", Storage:="_tUsers", ThisKey:="ID", OtherKey:="PersonID")>  _
    Public Property tUsers() As EntitySet(Of tUser)
        Get
            Return Me._tUsers
        End Get
        Set
            Me._tUsers.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tPerson_tPersonContact", Storage:="_tPersonContacts", ThisKey:="ID", OtherKey:="PersonID")>  _
    Public Property tPersonContacts() As EntitySet(Of tPersonContact)
        Get
            Return Me._tPersonContacts
        End Get
        Set
            Me._tPersonContacts.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tPerson_tPersonDriver", Storage:="_tPersonDrivers", ThisKey:="ID", OtherKey:="PersonID")>  _
    Public Property tPersonDrivers() As EntitySet(Of tPersonDriver)
        Get
            Return Me._tPersonDrivers
        End Get
        Set
            Me._tPersonDrivers.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tPerson_tPersonWaiter", Storage:="_tPersonWaiters", ThisKey:="ID", OtherKey:="PersonID")>  _
    Public Property tPersonWaiters() As EntitySet(Of tPersonWaiter)
        Get
            Return Me._tPersonWaiters
        End Get
        Set
            Me._tPersonWaiters.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tPerson_tPersonSupplier", Storage:="_tPersonSuppliers", ThisKey:="ID", OtherKey:="PersonID")>  _
    Public Property tPersonSuppliers() As EntitySet(Of tPersonSupplier)
        Get
            Return Me._tPersonSuppliers
        End Get
        Set
            Me._tPersonSuppliers.Assign(value)
        End Set
    End Property
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Called before a field is written, so a change tracker can capture the old state. It checks
    ''' the implicit PropertyChangingEvent backing field so nothing is raised when there are no
    ''' subscribers.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    ''' <summary>
    ''' Called after the field is written. Unlike the changing event, it builds fresh arguments that
    ''' carry the property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
    
    ''' <summary>
    ''' Run by the EntitySet when a user is added to this person. Setting the child's tPerson ties
    ''' the child to this person from the child's side too.
    ''' </summary>
    Private Sub attach_tUsers(ByVal entity As tUser)
        Me.SendPropertyChanging
        entity.tPerson = Me
    End Sub
    
    ''' <summary>
    ''' Run when a child is removed from the set; the child is left with no person rather than
    ''' deleted.
    ''' </summary>
    Private Sub detach_tUsers(ByVal entity As tUser)
        Me.SendPropertyChanging
        entity.tPerson = Nothing
    End Sub
    
    ''' <summary>
    ''' For a contact, setting tPerson also copies this ID into the contact's PersonID, so adding to
    ''' the collection fills the foreign key.
    ''' </summary>
    Private Sub attach_tPersonContacts(ByVal entity As tPersonContact)
        Me.SendPropertyChanging
        entity.tPerson = Me
    End Sub
    
    ''' <summary>
    ''' For a contact, clearing tPerson sets its PersonID to Nothing, so after submit the row keeps
    ''' existing with a null key.
    ''' </summary>
    Private Sub detach_tPersonContacts(ByVal entity As tPersonContact)
        Me.SendPropertyChanging
        entity.tPerson = Nothing
    End Sub
    
    ''' <summary>
    ''' For a driver, setting tPerson also copies this ID into the driver's PersonID.
    ''' </summary>
    Private Sub attach_tPersonDrivers(ByVal entity As tPersonDriver)
        Me.SendPropertyChanging
        entity.tPerson = Me
    End Sub
    
    Private Sub detach_tPersonDrivers(ByVal entity As tPersonDriver)
        Me.SendPropertyChanging
        entity.tPerson = Nothing
    End Sub
    
    Private Sub attach_tPersonWaiters(ByVal entity As tPersonWaiter)
        Me.SendPropertyChanging
        entity.tPerson = Me
    End Sub
    
    Private Sub detach_tPersonWaiters(ByVal entity As tPersonWaiter)
        Me.SendPropertyChanging
        entity.tPerson = Nothing
    End Sub
    
    Private Sub attach_tPersonSuppliers(ByVal entity As tPersonSupplier)
        Me.SendPropertyChanging
        entity.tPerson = Me
    End Sub
    
    Private Sub detach_tPersonSuppliers(ByVal entity As tPersonSupplier)
        Me.SendPropertyChanging
        entity.tPerson = Nothing
    End Sub
End Class

''' <summary>
''' One contact row belonging to at most one person, holding names, a phone, three address lines,
''' free comments and two flags.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tPersonContact")>  _
Public Class tPersonContact
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _ID As Decimal
    
    ''' <summary>
    ''' Nullable to match the nullable Decimal(18,0) column; Nothing means the contact belongs to no
    ''' person.
    ''' </summary>
    Private _PersonID As System.Nullable(Of Decimal)
    
    Private _sName As String
    
    Private _sLastName As String
    
    Private _sPhone As String
    
    Private _sAddress1 As String
    
    Private _sAddress2 As String
    
    Private _sAddress3 As String
    
    Private _sComments As String
    
    Private _IsDefault As Boolean
    
    Private _isdeleted As Boolean
    
    ''' <summary>
    ''' Holds the parent person once it is loaded or assigned; the PersonID setter and the tPerson
    ''' setter use its HasLoadedOrAssignedValue state to decide what to do.
    ''' </summary>
    Private _tPerson As EntityRef(Of tPerson)
    
    Public Sub New()
        MyBase.New
        ' Starts empty, so HasLoadedOrAssignedValue is false until a parent is loaded or assigned.
        Me._tPerson = New EntityRef(Of tPerson)()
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PersonID", DbType:="Decimal(18,0)")>  _
    Public Property PersonID() As System.Nullable(Of Decimal)
        Get
            Return Me._PersonID
        End Get
        Set
            ' Nullable Equals treats Nothing and Nothing as equal and Nothing and 5 as different,
            ' so clearing a set key still raises events.
            If (Me._PersonID.Equals(value) = false) Then
                ' Once the parent reference is loaded or assigned, the key may not be changed on
                ' its own, because it would no longer agree with tPerson; change the tPerson
                ' property instead.
                If Me._tPerson.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._PersonID = value
                Me.SendPropertyChanged("PersonID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_sName", DbType:="NVarChar(100)")>  _
    Public Property sName() As String
        Get
            Return Me._sName
        End Get
        Set
            ' The shared String.Equals accepts Nothing on either side, but Nothing and an empty
            ' string count as different, so changing one to the other is tracked as a change. No
            ' length check is done here against the NVarChar(100) column.
            If (String.Equals(Me._sName, value) = false) Then
                Me.SendPropertyChanging
                Me._sName = value
                Me.SendPropertyChanged("sName")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_sLastName", DbType:="NVarChar(100)")>  _
    Public Property sLastName() As String
        Get
            Return Me._sLastName
        End Get
        Set
            If (String.Equals(Me._sLastName, value) = false) Then
                Me.SendPropertyChanging
                Me._sLastName = value
                Me.SendPropertyChanged("sLastName")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_sPhone", DbType:="NVarChar(100)")>  _
    Public Property sPhone() As String
        Get
            Return Me._sPhone
        End Get
        Set
            If (String.Equals(Me._sPhone, value) = false) Then
                Me.SendPropertyChanging
                Me._sPhone = value
                Me.SendPropertyChanged("sPhone")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_sAddress1", DbType:="NVarChar(100)")>  _
    Public Property sAddress1() As String
        Get
            Return Me._sAddress1
        End Get
        Set
            If (String.Equals(Me._sAddress1, value) = false) Then
                Me.SendPropertyChanging
                Me._sAddress1 = value
                Me.SendPropertyChanged("sAddress1")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_sAddress2", DbType:="NVarChar(100)")>  _
    Public Property sAddress2() As String
        Get
            Return Me._sAddress2
        End Get
        Set
            If (String.Equals(Me._sAddress2, value) = false) Then
                Me.SendPropertyChanging
                Me._sAddress2 = value
                Me.SendPropertyChanged("sAddress2")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_sAddress3", DbType:="NVarChar(100)")>  _
    Public Property sAddress3() As String
        Get
            Return Me._sAddress3
        End Get
        Set
            If (String.Equals(Me._sAddress3, value) = false) Then
                Me.SendPropertyChanging
                Me._sAddress3 = value
                Me.SendPropertyChanged("sAddress3")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_sComments", DbType:="NVarChar(200)")>  _
    Public Property sComments() As String
        Get
            Return Me._sComments
        End Get
        Set
            If (String.Equals(Me._sComments, value) = false) Then
                Me.SendPropertyChanging
                Me._sComments = value
                Me.SendPropertyChanged("sComments")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Non-nullable to match the Bit NOT NULL column; nothing in this class keeps to a single
    ''' default contact per person.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsDefault", DbType:="Bit NOT NULL")>  _
    Public Property IsDefault() As Boolean
        Get
            Return Me._IsDefault
        End Get
        Set
            If ((Me._IsDefault = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._IsDefault = value
                Me.SendPropertyChanged("IsDefault")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' A stored flag only: setting it changes a column value and does not remove the object from
    ''' its person's collection.
    ''' </summary>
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
    
    ''' <summary>
    ''' The foreign-key side of the tPerson_tPersonContact link; it pairs with tPersonContacts on
    ''' tPerson.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tPerson_tPersonContact", Storage:="_tPerson", ThisKey:="PersonID", OtherKey:="ID", IsForeignKey:=true)>  _
    Public Property tPerson() As tPerson
        Get
            Return Me._tPerson.Entity
        End Get
        Set
            Dim previousValue As tPerson = Me._tPerson.Entity
            ' The body runs when the new person differs, or when the reference was never loaded or
            ' assigned. For example, on a new contact, assigning Nothing finds Nothing equal to
            ' Nothing, but HasLoadedOrAssignedValue is false, so PersonID is still set to Nothing
            ' and the reference is marked assigned.
            If ((Object.Equals(previousValue, value) _
                        = false)  _
                        OrElse (Me._tPerson.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    ' The reference is cleared before Remove. Remove runs detach_tPersonContacts,
                    ' which sets this property to Nothing again; that nested call then sees an
                    ' assigned reference already equal to Nothing and returns, which stops the
                    ' recursion.
                    Me._tPerson.Entity = Nothing
                    previousValue.tPersonContacts.Remove(Me)
                End If
                Me._tPerson.Entity = value
                If (Not (value) Is Nothing) Then
                    ' Add runs attach_tPersonContacts, which assigns this property again. Because
                    ' the entity was already stored above, the nested call finds the value equal
                    ' and returns at once.
                    value.tPersonContacts.Add(Me)
                    ' Writes the field directly, because the PersonID setter would throw now that
                    ' the reference is assigned. If the parent has ID 7, PersonID becomes 7; a
                    ' parent not yet inserted still has ID 0 at this point.
                    Me._PersonID = value.ID
                Else
                    Me._PersonID = Nothing
                End If
                Me.SendPropertyChanged("tPerson")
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
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' A driver row that links to at most one person and carries only its own key and a deleted flag.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tPersonDriver")>  _
Public Class tPersonDriver
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _ID As Decimal
    
    Private _PersonID As System.Nullable(Of Decimal)
    
    Private _isdeleted As Boolean
    
    Private _tPerson As EntityRef(Of tPerson)
    
    Public Sub New()
        MyBase.New
        Me._tPerson = New EntityRef(Of tPerson)()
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PersonID", DbType:="Decimal(18,0)")>  _
    Public Property PersonID() As System.Nullable(Of Decimal)
        Get
            Return Me._PersonID
        End Get
        Set
            ' A key of Nothing and a new key of 3 compare unequal here, so that change goes on to
            ' the check below.
            If (Me._PersonID.Equals(value) = false) Then
                ' The key cannot move on its own once the person reference is set; assign tPerson
                ' instead, which keeps both in step.
                If Me._tPerson.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._PersonID = value
                Me.SendPropertyChanged("PersonID")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' A stored column value; setting it leaves the driver in its person's tPersonDrivers set.
    ''' </summary>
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
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tPerson_tPersonDriver", Storage:="_tPerson", ThisKey:="PersonID", OtherKey:="ID", IsForeignKey:=true)>  _
    Public Property tPerson() As tPerson
        Get
            Return Me._tPerson.Entity
        End Get
        Set
            Dim previousValue As tPerson = Me._tPerson.Entity
            ' When the reference has never been loaded or assigned, even assigning Nothing runs
            ' the body, so PersonID ends up consistent with the reference.
            If ((Object.Equals(previousValue, value) _
                        = false)  _
                        OrElse (Me._tPerson.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    ' Cleared first so the detach callback triggered by Remove re-enters this
                    ' setter, finds Nothing already assigned, and does nothing.
                    Me._tPerson.Entity = Nothing
                    previousValue.tPersonDrivers.Remove(Me)
                End If
                Me._tPerson.Entity = value
                If (Not (value) Is Nothing) Then
                    ' The attach callback re-enters this setter with the same person, which is
                    ' already stored, so it returns without adding twice.
                    value.tPersonDrivers.Add(Me)
                    ' Set through the field, not the PersonID property, which would throw because
                    ' the reference is now assigned.
                    Me._PersonID = value.ID
                Else
                    ' Removing the person leaves the driver row with a null PersonID rather than
                    ' removing the row.
                    Me._PersonID = Nothing
                End If
                Me.SendPropertyChanged("tPerson")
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
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
