Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tTableArea")> _
Public Class tTableArea
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _ID As Decimal

    Private _Descr As String

    Private _IsDeleted As Boolean

    Private _tTables As EntitySet(Of tTable)

    Public Sub New()

        MyBase.New()

        Me._tTables = New EntitySet(Of tTable)( _
                        New Action(Of tTable)(AddressOf Me.attach_tTables), _
                        New Action(Of tTable)(AddressOf Me.detach_tTables))

    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Decimal(18,0) NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property ID() As Decimal
        Get
            Return Me._ID
        End Get
        Set(ByVal value As Decimal)
            If ((Me._ID = value) = false) Then
                Me.SendPropertyChanging()
                Me._ID = value
                Me.SendPropertyChanged("ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Descr", DbType:="NVarChar(100)")> _
    Public Property Descr() As String
        Get
            Return Me._Descr
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Descr, value) = false) Then
                Me.SendPropertyChanging()
                Me._Descr = value
                Me.SendPropertyChanged("Descr")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsDeleted", DbType:="Bit NOT NULL")> _
    Public Property IsDeleted() As Boolean
        Get
            Return Me._IsDeleted
        End Get
        Set(ByVal value As Boolean)
            If ((Me._IsDeleted = value) = false) Then
                Me.SendPropertyChanging()
                Me._IsDeleted = value
                Me.SendPropertyChanged("IsDeleted")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tTableArea_tTable", Storage:="_tTables", ThisKey:="ID", OtherKey:="TableAreaID")> _
    Public Property tTables() As EntitySet(Of tTable)
        Get
            Return Me._tTables
        End Get
        Set(ByVal value As EntitySet(Of tTable))
            Me._tTables.Assign(value)
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing) _
                    = True) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing) _
                    = True) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    Private Sub attach_tTables(ByVal entity As tTable)
        Me.SendPropertyChanging()
        entity.tTableArea = Me
    End Sub

    Private Sub detach_tTables(ByVal entity As tTable)
        Me.SendPropertyChanging()
        entity.tTableArea = Nothing
    End Sub

End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tUserRight")> _
Public Class tUserRight
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _ID As Decimal

    Private _UserID As System.Nullable(Of Decimal)

    Private _iRightType As Integer

    Private _iLevel As Integer

    Private _tUser As EntityRef(Of tUser)

    Public Sub New()

        MyBase.New()

        Me._tUser = CType(Nothing, EntityRef(Of tUser))

    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Decimal(18,0) NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property ID() As Decimal
        Get
            Return Me._ID
        End Get
        Set(ByVal value As Decimal)
            If ((Me._ID = value) = false) Then
                Me.SendPropertyChanging()
                Me._ID = value
                Me.SendPropertyChanged("ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UserID", DbType:="Decimal(18,0)")> _
    Public Property UserID() As System.Nullable(Of Decimal)
        Get
            Return Me._UserID
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._UserID.Equals(value) = False) Then
                If (Me._tUser.HasLoadedOrAssignedValue = true) Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging()
                Me._UserID = value
                Me.SendPropertyChanged("UserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_iRightType", DbType:="Int NOT NULL")> _
    Public Property iRightType() As Integer
        Get
            Return Me._iRightType
        End Get
        Set(ByVal value As Integer)
            If ((Me._iRightType = value) = false) Then
                Me.SendPropertyChanging()
                Me._iRightType = value
                Me.SendPropertyChanged("iRightType")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_iLevel", DbType:="Int NOT NULL")> _
    Public Property iLevel() As Integer
        Get
            Return Me._iLevel
        End Get
        Set(ByVal value As Integer)
            If ((Me._iLevel = value) = false) Then
                Me.SendPropertyChanging()
                Me._iLevel = value
                Me.SendPropertyChanged("iLevel")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tUser_tUserRight", Storage:="_tUser", ThisKey:="UserID", OtherKey:="ID", IsForeignKey:=true)> _
    Public Property tUser() As tUser
        Get
            Return Me._tUser.Entity
        End Get
        Set(ByVal value As tUser)
            Dim previousValue As tUser = Me._tUser.Entity
            If ((Object.Equals(previousValue, value) = false) _
                        OrElse (Me._tUser.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging()
                If ((Not (previousValue) Is Nothing) _
                            = true) Then
                    Me._tUser.Entity = Nothing
                    previousValue.tUserRights.Remove(Me)
                End If
                Me._tUser.Entity = value
                If ((Not (value) Is Nothing) _
                            = true) Then
                    value.tUserRights.Add(Me)
                    Me._UserID = value.ID
                Else
                    Me._UserID = CType(Nothing, System.Nullable(Of Decimal))
                End If
                Me.SendPropertyChanged("tUser")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing) _
                    = True) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing) _
                    = True) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tStation")> _
Public Class tStation
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _ID As Decimal

    Private _Descr As String

    Private _IsDeleted As Boolean

    Private _tKitchenQueues As EntitySet(Of tKitchenQueue)

    Private _tFoods As EntitySet(Of tFood)

    Public Sub New()

        MyBase.New()

        Me._tKitchenQueues = New EntitySet(Of tKitchenQueue)( _
                        New Action(Of tKitchenQueue)(AddressOf Me.attach_tKitchenQueues), _
                        New Action(Of tKitchenQueue)(AddressOf Me.detach_tKitchenQueues))

        Me._tFoods = New EntitySet(Of tFood)( _
                        New Action(Of tFood)(AddressOf Me.attach_tFoods), _
                        New Action(Of tFood)(AddressOf Me.detach_tFoods))

    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Decimal(18,0) NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property ID() As Decimal
        Get
            Return Me._ID
        End Get
        Set(ByVal value As Decimal)
            If ((Me._ID = value) = false) Then
                Me.SendPropertyChanging()
                Me._ID = value
                Me.SendPropertyChanged("ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Descr", DbType:="NVarChar(100)")> _
    Public Property Descr() As String
        Get
            Return Me._Descr
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Descr, value) = false) Then
                Me.SendPropertyChanging()
                Me._Descr = value
                Me.SendPropertyChanged("Descr")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsDeleted", DbType:="Bit NOT NULL")> _
    Public Property IsDeleted() As Boolean
        Get
            Return Me._IsDeleted
        End Get
        Set(ByVal value As Boolean)
            If ((Me._IsDeleted = value) = false) Then
                Me.SendPropertyChanging()
                Me._IsDeleted = value
                Me.SendPropertyChanged("IsDeleted")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tStation_tKitchenQueue", Storage:="_tKitchenQueues", ThisKey:="ID", OtherKey:="StationID")> _
    Public Property tKitchenQueues() As EntitySet(Of tKitchenQueue)
        Get
            Return Me._tKitchenQueues
        End Get
        Set(ByVal value As EntitySet(Of tKitchenQueue))
            Me._tKitchenQueues.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tStation_tFood", Storage:="_tFoods", ThisKey:="ID", OtherKey:="StationID")> _
    Public Property tFoods() As EntitySet(Of tFood)
        Get
            Return Me._tFoods
        End Get
        Set(ByVal value As EntitySet(Of tFood))
            Me._tFoods.Assign(value)
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing) _
                    = True) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing) _
                    = True) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    Private Sub attach_tKitchenQueues(ByVal entity As tKitchenQueue)
        Me.SendPropertyChanging()
        entity.tStation = Me
    End Sub

    Private Sub detach_tKitchenQueues(ByVal entity As tKitchenQueue)
        Me.SendPropertyChanging()
        entity.tStation = Nothing
    End Sub

    Private Sub attach_tFoods(ByVal entity As tFood)
        Me.SendPropertyChanging()
        entity.tStation = Me
    End Sub

    Private Sub detach_tFoods(ByVal entity As tFood)
        Me.SendPropertyChanging()
        entity.tStation = Nothing
    End Sub

End Class
