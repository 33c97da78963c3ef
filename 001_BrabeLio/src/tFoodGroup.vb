' Maps one row of the dbo.tFoodGroup table to an object for LINQ to SQL. It links the row to three
' child tables through EntitySet collections keyed on FoodGroupID. Each scalar setter compares the
' new value with the stored one. Only when they differ does it raise PropertyChanging, write the
' field, then raise PropertyChanged with the property name. The attach and detach callbacks keep
' each child's tFoodGroup reference in step with membership in the matching collection, and they
' raise PropertyChanging on this group first.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tFoodGroup")>  _
Public Class tFoodGroup
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' One shared instance with an empty property name is reused for every PropertyChanging event,
    ''' so no allocation happens per change; listeners cannot learn from it which property is about
    ''' to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _ID As Decimal
    
    Private _Descr As String
    
    Private _bActive As Boolean
    
    Private _IsDeleted As Boolean
    
    Private _IsDirty As Boolean
    
    Private _IsForWeb As Boolean
    
    Private _iOrder As Integer
    
    Private _dPrintOrder As Decimal
    
    ''' <summary>
    ''' Rows of tFoodGroupUser whose FoodGroupID equals this ID; the two sets below follow the same
    ''' key rule for their own tables.
    ''' </summary>
    Private _tFoodGroupUsers As EntitySet(Of tFoodGroupUser)
    
    Private _tFoodGroupWebLangs As EntitySet(Of tFoodGroupWebLang)
    
    Private _tFoods As EntitySet(Of tFood)
    
    Public Sub New()
        MyBase.New
        ' Each set gets an attach and a detach callback, so adding a child to a set runs the
        ' attach method and removing one runs the detach method.
        Me._tFoodGroupUsers = New EntitySet(Of tFoodGroupUser)(AddressOf Me.attach_tFoodGroupUsers, AddressOf Me.detach_tFoodGroupUsers)
        Me._tFoodGroupWebLangs = New EntitySet(Of tFoodGroupWebLang)(AddressOf Me.attach_tFoodGroupWebLangs, AddressOf Me.detach_tFoodGroupWebLangs)
        Me._tFoods = New EntitySet(Of tFood)(AddressOf Me.attach_tFoods, AddressOf Me.detach_tFoods)
    End Sub
    
    ''' <summary>
    ''' The database fills this identity column and AutoSync.OnInsert copies the value back after
    ''' insert, so an unsaved group still holds the Decimal default 0.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Decimal(18,0) NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
    Public Property ID() As Decimal
        Get
            Return Me._ID
        End Get
        Set
            ' The equality guard makes repeated assignment silent: setting ID to 5 when it is
            ' already 5 raises neither event and leaves change tracking untouched.
            If ((Me._ID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._ID = value
                Me.SendPropertyChanged("ID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Descr", DbType:="NVarChar(200)")>  _
    Public Property Descr() As String
        Get
            Return Me._Descr
        End Get
        Set
            ' String.Equals treats Nothing and an empty string as different, so changing Descr
            ' from Nothing to an empty string still raises both events; this column allows NULL,
            ' unlike the Bit, Int and Decimal columns below.
            If (String.Equals(Me._Descr, value) = false) Then
                Me.SendPropertyChanging
                Me._Descr = value
                Me.SendPropertyChanged("Descr")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_bActive", DbType:="Bit NOT NULL")>  _
    Public Property bActive() As Boolean
        Get
            Return Me._bActive
        End Get
        Set
            If ((Me._bActive = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._bActive = value
                Me.SendPropertyChanged("bActive")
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsDirty", DbType:="Bit NOT NULL")>  _
    Public Property IsDirty() As Boolean
        Get
            Return Me._IsDirty
        End Get
        Set
            If ((Me._IsDirty = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._IsDirty = value
                Me.SendPropertyChanged("IsDirty")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsForWeb", DbType:="Bit NOT NULL")>  _
    Public Property IsForWeb() As Boolean
        Get
            Return Me._IsForWeb
        End Get
        Set
            If ((Me._IsForWeb = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._IsForWeb = value
                Me.SendPropertyChanged("IsForWeb")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_iOrder", DbType:="Int NOT NULL")>  _
    Public Property iOrder() As Integer
        Get
            Return Me._iOrder
        End Get
        Set
            If ((Me._iOrder = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._iOrder = value
                Me.SendPropertyChanged("iOrder")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_dPrintOrder", DbType:="Decimal(25,10) NOT NULL")>  _
    Public Property dPrintOrder() As Decimal
        Get
            Return Me._dPrintOrder
        End Get
        Set
            If ((Me._dPrintOrder = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._dPrintOrder = value
                Me.SendPropertyChanged("dPrintOrder")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tFoodGroup_tFoodGroupUser", Storage:="_tFoodGroupUsers", ThisKey:="ID", OtherKey:="FoodGroupID")>  _
    Public Property tFoodGroupUsers() As EntitySet(Of tFoodGroupUser)
        Get
            Return Me._tFoodGroupUsers
        End Get
        Set
            ' Assign fills the existing set from value instead of storing value itself, so the
            ' field keeps the same EntitySet instance with its attach and detach callbacks.
            Me._tFoodGroupUsers.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tFoodGroup_tFoodGroupWebLang", Storage:="_tFoodGroupWebLangs", ThisKey:="ID", OtherKey:="FoodGroupID")>  _
    Public Property tFoodGroupWebLangs() As EntitySet(Of tFoodGroupWebLang)
        Get
            Return Me._tFoodGroupWebLangs
        End Get
        Set
            Me._tFoodGroupWebLangs.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tFoodGroup_tFood", Storage:="_tFoods", ThisKey:="ID", OtherKey:="FoodGroupID")>  _
    Public Property tFoods() As EntitySet(Of tFood)
        Get
            Return Me._tFoods
        End Get
        Set
            Me._tFoods.Assign(value)
        End Set
    End Property
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Raises nothing when no handler is attached; every setter calls this before writing its
    ''' field, so a listener can still read the old values at that moment.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    ''' <summary>
    ''' Called after the field is written, with the name of the changed property; a new argument
    ''' object is created on each call.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
    
    ''' <summary>
    ''' Runs when a tFoodGroupUser is added to tFoodGroupUsers; it signals a change on this group,
    ''' then points the child's reference back here so both ends of the link agree.
    ''' </summary>
    Private Sub attach_tFoodGroupUsers(ByVal entity As tFoodGroupUser)
        Me.SendPropertyChanging
        entity.tFoodGroup = Me
    End Sub
    
    ''' <summary>
    ''' Mirror of the attach step: removing a child from the set clears its reference to this group.
    ''' </summary>
    Private Sub detach_tFoodGroupUsers(ByVal entity As tFoodGroupUser)
        Me.SendPropertyChanging
        entity.tFoodGroup = Nothing
    End Sub
    
    Private Sub attach_tFoodGroupWebLangs(ByVal entity As tFoodGroupWebLang)
        Me.SendPropertyChanging
        entity.tFoodGroup = Me
    End Sub
    
    Private Sub detach_tFoodGroupWebLangs(ByVal entity As tFoodGroupWebLang)
        Me.SendPropertyChanging
        entity.tFoodGroup = Nothing
    End Sub
    
    ''' <summary>
    ''' The tFoods pair follows the same pattern as the two pairs above: a tFood added to tFoods
    ''' gets tFoodGroup set to this group, and a tFood removed gets Nothing.
    ''' </summary>
    Private Sub attach_tFoods(ByVal entity As tFood)
        Me.SendPropertyChanging
        entity.tFoodGroup = Me
    End Sub
    
    Private Sub detach_tFoods(ByVal entity As tFood)
        Me.SendPropertyChanging
        entity.tFoodGroup = Nothing
    End Sub
End Class
