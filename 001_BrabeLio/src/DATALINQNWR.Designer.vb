Option Strict Off
Option Explicit On

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tFoodWebLang")>  _
Partial Public Class tFoodWebLang
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Private _ID As Decimal
    
    Private _FoodID As System.Nullable(Of Decimal)
    
    Private _LangCode As String
    
    Private _Descr As String
    
    Private _ShortDetail As String
    
    Private _LongDetail As String
    
    Private _IsDirty As Boolean
    
    Private _tFood As System.Data.Linq.EntityRef(Of tFood)
    
    Public Sub New()
        MyBase.New
        Me._tFood = CType(Nothing,System.Data.Linq.EntityRef(Of tFood))
    End Sub
    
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FoodID", DbType:="Decimal(18,0)")>  _
    Public Property FoodID() As System.Nullable(Of Decimal)
        Get
            Return Me._FoodID
        End Get
        Set
            If (Me._FoodID.Equals(value) = false) Then
                If Me._tFood.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._FoodID = value
                Me.SendPropertyChanged("FoodID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LangCode", DbType:="VarChar(4)")>  _
    Public Property LangCode() As String
        Get
            Return Me._LangCode
        End Get
        Set
            If (String.Equals(Me._LangCode, value) = false) Then
                Me.SendPropertyChanging
                Me._LangCode = value
                Me.SendPropertyChanged("LangCode")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Descr", DbType:="NVarChar(200)")>  _
    Public Property Descr() As String
        Get
            Return Me._Descr
        End Get
        Set
            If (String.Equals(Me._Descr, value) = false) Then
                Me.SendPropertyChanging
                Me._Descr = value
                Me.SendPropertyChanged("Descr")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ShortDetail", DbType:="NVarChar(200)")>  _
    Public Property ShortDetail() As String
        Get
            Return Me._ShortDetail
        End Get
        Set
            If (String.Equals(Me._ShortDetail, value) = false) Then
                Me.SendPropertyChanging
                Me._ShortDetail = value
                Me.SendPropertyChanged("ShortDetail")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_LongDetail", DbType:="NVarChar(2000)")>  _
    Public Property LongDetail() As String
        Get
            Return Me._LongDetail
        End Get
        Set
            If (String.Equals(Me._LongDetail, value) = false) Then
                Me.SendPropertyChanging
                Me._LongDetail = value
                Me.SendPropertyChanged("LongDetail")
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
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tFood_tFoodWebLang", Storage:="_tFood", ThisKey:="FoodID", OtherKey:="ID", IsForeignKey:=true)>  _
    Public Property tFood() As tFood
        Get
            Return Me._tFood.Entity
        End Get
        Set
            Dim previousValue As tFood = Me._tFood.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tFood.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If ((previousValue Is Nothing)  _
                            = false) Then
                    Me._tFood.Entity = Nothing
                    previousValue.tFoodWebLangs.Remove(Me)
                End If
                Me._tFood.Entity = value
                If (value Is Nothing)  _
                            = false Then
                    value.tFoodWebLangs.Add(Me)
                    Me._FoodID = CType(value.ID,System.Nullable(Of Decimal))
                Else
                    Me._FoodID = CType(Nothing,System.Nullable(Of Decimal))
                End If
                Me.SendPropertyChanged("tFood")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, tFoodWebLang.emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
    
End Class

'''<summary>
'''There are no comments for tParameter in the schema.
'''</summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tParameter")>  _
Partial Public Class tParameter
    
    Private _ID As Decimal
    
    Private _ParamName As String
    
    Private _ParamValue As String
    
    Private _ValueType As System.Nullable(Of Integer)
    
    Private _UserID As System.Nullable(Of Decimal)
    
    Private _WinUser As String
    
    Public Sub New()
        MyBase.New
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.Always, DbType:="Decimal(18,0) NOT NULL IDENTITY", IsDbGenerated:=true)>  _
    Public Property ID() As Decimal
        Get
            Return Me._ID
        End Get
        Set
            If ((Me._ID = value)  _
                        = false) Then
                Me._ID = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ParamName", DbType:="NVarChar(100)")>  _
    Public Property ParamName() As String
        Get
            Return Me._ParamName
        End Get
        Set
            If (String.Equals(Me._ParamName, value) = false) Then
                Me._ParamName = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ParamValue", DbType:="NVarChar(250)")>  _
    Public Property ParamValue() As String
        Get
            Return Me._ParamValue
        End Get
        Set
            If (String.Equals(Me._ParamValue, value) = false) Then
                Me._ParamValue = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ValueType", DbType:="Int")>  _
    Public Property ValueType() As System.Nullable(Of Integer)
        Get
            Return Me._ValueType
        End Get
        Set
            If (Me._ValueType.Equals(value) = false) Then
                Me._ValueType = value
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
                Me._UserID = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_WinUser", DbType:="NVarChar(50)")>  _
    Public Property WinUser() As String
        Get
            Return Me._WinUser
        End Get
        Set
            If (String.Equals(Me._WinUser, value) = false) Then
                Me._WinUser = value
            End If
        End Set
    End Property
    
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tUser")>  _
Partial Public Class tUser
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Private _ID As Decimal
    
    Private _UserName As String
    
    Private _sPassword As String
    
    Private _sIDPassword As String
    
    Private _IsDeleted As Boolean
    
    Private _PersonID As System.Nullable(Of Decimal)
    
    Private _tFoodGroupUsers As System.Data.Linq.EntitySet(Of tFoodGroupUser)
    
    Private _tUserRights As System.Data.Linq.EntitySet(Of tUserRight)
    
    Private _tMoneyMoveStandAlones As System.Data.Linq.EntitySet(Of tMoneyMoveStandAlone)
    
    Private _tOrders As System.Data.Linq.EntitySet(Of tOrder)
    
    Private _tKitchenQueues As System.Data.Linq.EntitySet(Of tKitchenQueue)
    
    Private _tPerson As System.Data.Linq.EntityRef(Of tPerson)
    
    Public Sub New()
        MyBase.New
        Me._tFoodGroupUsers = New System.Data.Linq.EntitySet(Of tFoodGroupUser)(AddressOf Me.attach_tFoodGroupUsers, AddressOf Me.detach_tFoodGroupUsers)
        Me._tUserRights = New System.Data.Linq.EntitySet(Of tUserRight)(AddressOf Me.attach_tUserRights, AddressOf Me.detach_tUserRights)
        Me._tMoneyMoveStandAlones = New System.Data.Linq.EntitySet(Of tMoneyMoveStandAlone)(AddressOf Me.attach_tMoneyMoveStandAlones, AddressOf Me.detach_tMoneyMoveStandAlones)
        Me._tOrders = New System.Data.Linq.EntitySet(Of tOrder)(AddressOf Me.attach_tOrders, AddressOf Me.detach_tOrders)
        Me._tKitchenQueues = New System.Data.Linq.EntitySet(Of tKitchenQueue)(AddressOf Me.attach_tKitchenQueues, AddressOf Me.detach_tKitchenQueues)
        Me._tPerson = CType(Nothing,System.Data.Linq.EntityRef(Of tPerson))
    End Sub
    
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UserName", DbType:="NVarChar(50)")>  _
    Public Property UserName() As String
        Get
            Return Me._UserName
        End Get
        Set
            If (String.Equals(Me._UserName, value) = false) Then
                Me.SendPropertyChanging
                Me._UserName = value
                Me.SendPropertyChanged("UserName")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_sPassword", DbType:="NVarChar(50)")>  _
    Public Property sPassword() As String
        Get
            Return Me._sPassword
        End Get
        Set
            If (String.Equals(Me._sPassword, value) = false) Then
                Me.SendPropertyChanging
                Me._sPassword = value
                Me.SendPropertyChanged("sPassword")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_sIDPassword", DbType:="NVarChar(10)")>  _
    Public Property sIDPassword() As String
        Get
            Return Me._sIDPassword
        End Get
        Set
            If (String.Equals(Me._sIDPassword, value) = false) Then
                Me.SendPropertyChanging
                Me._sIDPassword = value
                Me.SendPropertyChanged("sIDPassword")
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PersonID", DbType:="Decimal(18,0)")>  _
    Public Property PersonID() As System.Nullable(Of Decimal)
        Get
            Return Me._PersonID
        End Get
        Set
            If (Me._PersonID.Equals(value) = false) Then
                If Me._tPerson.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._PersonID = value
                Me.SendPropertyChanged("PersonID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tUser_tFoodGroupUser", Storage:="_tFoodGroupUsers", ThisKey:="ID", OtherKey:="UserID")>  _
    Public Property tFoodGroupUsers() As System.Data.Linq.EntitySet(Of tFoodGroupUser)
        Get
            Return Me._tFoodGroupUsers
        End Get
        Set
            Me._tFoodGroupUsers.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tUser_tUserRight", Storage:="_tUserRights", ThisKey:="ID", OtherKey:="UserID")>  _
    Public Property tUserRights() As System.Data.Linq.EntitySet(Of tUserRight)
        Get
            Return Me._tUserRights
        End Get
        Set
            Me._tUserRights.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tUser_tMoneyMoveStandAlone", Storage:="_tMoneyMoveStandAlones", ThisKey:="ID", OtherKey:="UserID")>  _
    Public Property tMoneyMoveStandAlones() As System.Data.Linq.EntitySet(Of tMoneyMoveStandAlone)
        Get
            Return Me._tMoneyMoveStandAlones
        End Get
        Set
            Me._tMoneyMoveStandAlones.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tUser_tOrder", Storage:="_tOrders", ThisKey:="ID", OtherKey:="UserID")>  _
    Public Property tOrders() As System.Data.Linq.EntitySet(Of tOrder)
        Get
            Return Me._tOrders
        End Get
        Set
            Me._tOrders.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tUser_tKitchenQueue", Storage:="_tKitchenQueues", ThisKey:="ID", OtherKey:="UserID")>  _
    Public Property tKitchenQueues() As System.Data.Linq.EntitySet(Of tKitchenQueue)
        Get
            Return Me._tKitchenQueues
        End Get
        Set
            Me._tKitchenQueues.Assign(value)
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tPerson_tUser", Storage:="_tPerson", ThisKey:="PersonID", OtherKey:="ID", IsForeignKey:=true)>  _
    Public Property tPerson() As tPerson
        Get
            Return Me._tPerson.Entity
        End Get
        Set
            Dim previousValue As tPerson = Me._tPerson.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tPerson.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If ((previousValue Is Nothing)  _
                            = false) Then
                    Me._tPerson.Entity = Nothing
                    previousValue.tUsers.Remove(Me)
                End If
                Me._tPerson.Entity = value
                If (value Is Nothing)  _
                            = false Then
                    value.tUsers.Add(Me)
                    Me._PersonID = CType(value.ID,System.Nullable(Of Decimal))
                Else
                    Me._PersonID = CType(Nothing,System.Nullable(Of Decimal))
                End If
                Me.SendPropertyChanged("tPerson")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, tUser.emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
    
    Private Sub attach_tFoodGroupUsers(ByVal entity As tFoodGroupUser)
        Me.SendPropertyChanging
        entity.tUser = Me
    End Sub
    
    Private Sub detach_tFoodGroupUsers(ByVal entity As tFoodGroupUser)
        Me.SendPropertyChanging
        entity.tUser = Nothing
    End Sub
    
    Private Sub attach_tUserRights(ByVal entity As tUserRight)
        Me.SendPropertyChanging
        entity.tUser = Me
    End Sub
    
    Private Sub detach_tUserRights(ByVal entity As tUserRight)
        Me.SendPropertyChanging
        entity.tUser = Nothing
    End Sub
    
    Private Sub attach_tMoneyMoveStandAlones(ByVal entity As tMoneyMoveStandAlone)
        Me.SendPropertyChanging
        entity.tUser = Me
    End Sub
    
    Private Sub detach_tMoneyMoveStandAlones(ByVal entity As tMoneyMoveStandAlone)
        Me.SendPropertyChanging
        entity.tUser = Nothing
    End Sub
    
    Private Sub attach_tOrders(ByVal entity As tOrder)
        Me.SendPropertyChanging
        entity.tUser = Me
    End Sub
    
    Private Sub detach_tOrders(ByVal entity As tOrder)
        Me.SendPropertyChanging
        entity.tUser = Nothing
    End Sub
    
    Private Sub attach_tKitchenQueues(ByVal entity As tKitchenQueue)
        Me.SendPropertyChanging
        entity.tUser = Me
    End Sub
    
    Private Sub detach_tKitchenQueues(ByVal entity As tKitchenQueue)
        Me.SendPropertyChanging
        entity.tUser = Nothing
    End Sub
    
End Class
