<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tStreet")>  _
Public Class tStreet
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
    Private _ID As Decimal
	
    Private _Descr As String
	
	Private _Fee As Decimal
	
    Private _IsDeleted As Boolean
	
    Private _IsDirty As Boolean
	
    Private _IsForWeb As Boolean
	
    Private _wID As Decimal
	
    Private _tCustomerContacts As System.Data.Linq.EntitySet(Of tCustomerContact)
	
	Public Sub New()
		MyBase.New
		Me._tCustomerContacts = New System.Data.Linq.EntitySet(Of tCustomerContact)(AddressOf Me.attach_tCustomerContacts, AddressOf Me.detach_tCustomerContacts)
	End Sub
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Decimal(18,0) NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
	Public Property ID() As Decimal
		Get
			Return Me._ID
		End Get
		Set
			If ((Me._ID = value) _
						= false) Then
				Me.SendPropertyChanging
				Me._ID = value
				Me.SendPropertyChanged("ID")
			End If
			
		End Set
	End Property
	
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Descr", DbType:="NVarChar(100)")>  _
    Public Property Descr() As String
        Get
            Return Me._Descr
        End Get
        Set
            If (String.Equals(Me._Descr, value) = false) Then
                Me.SendPropertyChanging()
                Me._Descr = value
                Me.SendPropertyChanged("Descr")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Fee", DbType:="Decimal(25,10) NOT NULL")>
    Public Property Fee() As Decimal
        Get
            Return Me._Fee
        End Get
        Set
            If ((Me._Fee = value) _
                        = false) Then
                Me.SendPropertyChanging
                Me._Fee = value
                Me.SendPropertyChanged("Fee")
            End If

        End Set
    End Property
	
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsDeleted", DbType:="Bit NOT NULL")>  _
    Public Property IsDeleted() As Boolean
        Get
            Return Me._IsDeleted
        End Get
        Set
            If ((Me._IsDeleted = value) _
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
            If ((Me._IsDirty = value) _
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
            If ((Me._IsForWeb = value) _
                        = false) Then
                Me.SendPropertyChanging
                Me._IsForWeb = value
                Me.SendPropertyChanged("IsForWeb")
            End If

        End Set
    End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_wID", DbType:="Decimal(20,0) NOT NULL")>  _
	Public Property wID() As Decimal
		Get
			Return Me._wID
		End Get
		Set
			If ((Me._wID = value) _
						= false) Then
				Me.SendPropertyChanging
				Me._wID = value
				Me.SendPropertyChanged("wID")
			End If
			
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tStreet_tCustomerContact", Storage:="_tCustomerContacts", ThisKey:="ID", OtherKey:="StreetID")>  _
	Public Property tCustomerContacts() As System.Data.Linq.EntitySet(Of tCustomerContact)
		Get
			Return Me._tCustomerContacts
		End Get
		Set
			Me._tCustomerContacts.Assign(value)
		End Set
	End Property
	
	Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Not (Me.PropertyChangingEvent) Is Nothing) _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
		
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
		If ((Not (Me.PropertyChangedEvent) Is Nothing) _
					= true) Then
			RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
		
	End Sub
	
	Private Sub attach_tCustomerContacts(ByVal entity As tCustomerContact)
		Me.SendPropertyChanging
		entity.tStreet = Me
	End Sub
	
	Private Sub detach_tCustomerContacts(ByVal entity As tCustomerContact)
		Me.SendPropertyChanging
		entity.tStreet = Nothing
	End Sub
End Class
