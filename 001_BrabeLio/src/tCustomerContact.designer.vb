<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tCustomerContact")>  _
Public Class tCustomerContact
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
    Private _ID As Decimal
	
    Private _CustomerID As System.Nullable(Of Decimal)
	
    Private _sName As String
	
    Private _sLastName As String
	
    Private _sPhone As String
	
    Private _sBell As String
	
    Private _sHouseNumber As String
	
    Private _StreetID As System.Nullable(Of Decimal)
	
    Private _sAddress2 As String
	
    Private _sFloor As String
	
    Private _sComments As String
	
    Private _AreaID As System.Nullable(Of Decimal)
	
    Private _PostCodeID As System.Nullable(Of Decimal)
	
    Private _IsDefault As Boolean
	
    Private _isdeleted As Boolean
	
    Private _sApartment As String
	
    Private _wID As Decimal
	
    Private _tOrders As System.Data.Linq.EntitySet(Of tOrder)
	
    Private _tCustomer As System.Data.Linq.EntityRef(Of tCustomer)
	
    Private _tStreet As System.Data.Linq.EntityRef(Of tStreet)
	
    Private _tPostCode As System.Data.Linq.EntityRef(Of tPostCode)
	
    Private _tArea As System.Data.Linq.EntityRef(Of tArea)
	
    Public Sub New()
        MyBase.New
        Me._tOrders = New System.Data.Linq.EntitySet(Of tOrder)(AddressOf Me.attach_tOrders, AddressOf Me.detach_tOrders)
        Me._tCustomer = New System.Data.Linq.EntityRef(Of tCustomer)()
        Me._tStreet = New System.Data.Linq.EntityRef(Of tStreet)()
        Me._tPostCode = New System.Data.Linq.EntityRef(Of tPostCode)()
        Me._tArea = New System.Data.Linq.EntityRef(Of tArea)()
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerID", DbType:="Decimal(18,0)")>  _
	Public Property CustomerID() As System.Nullable(Of Decimal)
		Get
			Return Me._CustomerID
		End Get
		Set
			If (Me._CustomerID.Equals(value) = false) Then
				If Me._tCustomer.HasLoadedOrAssignedValue Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._CustomerID = value
				Me.SendPropertyChanged("CustomerID")
			End If
		End Set
	End Property
	
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_sName", DbType:="NVarChar(100)")>  _
    Public Property sName() As String
        Get
            Return Me._sName
        End Get
        Set
            If (String.Equals(Me._sName, value) = false) Then
                Me.SendPropertyChanging()
                Me._sName = value
                Me.SendPropertyChanged("sName")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_sLastName", DbType:="NVarChar(100)")>
    Public Property sLastName() As String
        Get
            Return Me._sLastName
        End Get
        Set
            If (String.Equals(Me._sLastName, value) = false) Then
                Me.SendPropertyChanging()
                Me._sLastName = value
                Me.SendPropertyChanged("sLastName")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_sPhone", DbType:="NVarChar(100)")>
    Public Property sPhone() As String
        Get
            Return Me._sPhone
        End Get
        Set
            If (String.Equals(Me._sPhone, value) = false) Then
                Me.SendPropertyChanging()
                Me._sPhone = value
                Me.SendPropertyChanged("sPhone")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_sBell", DbType:="NVarChar(100)")>
    Public Property sBell() As String
        Get
            Return Me._sBell
        End Get
        Set
            If (String.Equals(Me._sBell, value) = false) Then
                Me.SendPropertyChanging()
                Me._sBell = value
                Me.SendPropertyChanged("sBell")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_sHouseNumber", DbType:="NVarChar(20)")>
    Public Property sHouseNumber() As String
        Get
            Return Me._sHouseNumber
        End Get
        Set
            If (String.Equals(Me._sHouseNumber, value) = false) Then
                Me.SendPropertyChanging()
                Me._sHouseNumber = value
                Me.SendPropertyChanged("sHouseNumber")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_StreetID", DbType:="Decimal(18,0)")>
    Public Property StreetID() As System.Nullable(Of Decimal)
        Get
            Return Me._StreetID
        End Get
		Set
			If (Me._StreetID.Equals(value) = false) Then
				If Me._tStreet.HasLoadedOrAssignedValue Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._StreetID = value
				Me.SendPropertyChanged("StreetID")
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
                Me.SendPropertyChanging()
                Me._sAddress2 = value
                Me.SendPropertyChanged("sAddress2")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_sFloor", DbType:="NVarChar(10)")>
    Public Property sFloor() As String
        Get
            Return Me._sFloor
        End Get
        Set
            If (String.Equals(Me._sFloor, value) = false) Then
                Me.SendPropertyChanging()
                Me._sFloor = value
                Me.SendPropertyChanged("sFloor")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_sComments", DbType:="NVarChar(200)")>
    Public Property sComments() As String
        Get
            Return Me._sComments
        End Get
        Set
            If (String.Equals(Me._sComments, value) = false) Then
                Me.SendPropertyChanging()
                Me._sComments = value
                Me.SendPropertyChanged("sComments")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AreaID", DbType:="Decimal(18,0)")>
    Public Property AreaID() As System.Nullable(Of Decimal)
        Get
            Return Me._AreaID
        End Get
        Set
            If (Me._AreaID.Equals(value) = false) Then
                If Me._tArea.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._AreaID = value
                Me.SendPropertyChanged("AreaID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PostCodeID", DbType:="Decimal(18,0)")>
    Public Property PostCodeID() As System.Nullable(Of Decimal)
        Get
            Return Me._PostCodeID
        End Get
		Set
			If (Me._PostCodeID.Equals(value) = false) Then
				If Me._tPostCode.HasLoadedOrAssignedValue Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._PostCodeID = value
				Me.SendPropertyChanged("PostCodeID")
			End If
		End Set
	End Property
	
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsDefault", DbType:="Bit NOT NULL")>  _
    Public Property IsDefault() As Boolean
        Get
            Return Me._IsDefault
        End Get
        Set
            If ((Me._IsDefault = value) _
                        = false) Then
                Me.SendPropertyChanging
                Me._IsDefault = value
                Me.SendPropertyChanged("IsDefault")
            End If

        End Set
    End Property
	
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_isdeleted", DbType:="Bit NOT NULL")>  _
    Public Property isdeleted() As Boolean
        Get
            Return Me._isdeleted
        End Get
        Set
            If ((Me._isdeleted = value) _
                        = false) Then
                Me.SendPropertyChanging
                Me._isdeleted = value
                Me.SendPropertyChanged("isdeleted")
            End If

        End Set
    End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_sApartment", DbType:="NVarChar(100) NOT NULL", CanBeNull:=false)>  _
	Public Property sApartment() As String
		Get
			Return Me._sApartment
		End Get
		Set
			If (String.Equals(Me._sApartment, value) = false) Then
				Me.SendPropertyChanging
				Me._sApartment = value
				Me.SendPropertyChanged("sApartment")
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
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tCustomerContact_tOrder", Storage:="_tOrders", ThisKey:="ID", OtherKey:="CustomerContactID")>  _
	Public Property tOrders() As System.Data.Linq.EntitySet(Of tOrder)
		Get
			Return Me._tOrders
		End Get
		Set
			Me._tOrders.Assign(value)
		End Set
	End Property
	
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tCustomer_tCustomerContact", Storage:="_tCustomer", ThisKey:="CustomerID", OtherKey:="ID", IsForeignKey:=true)>  _
    Public Property tCustomer() As tCustomer
        Get
            Return Me._tCustomer.Entity
        End Get
        Set
            Dim previousValue As tCustomer = Me._tCustomer.Entity
            If ((Object.Equals(previousValue, value) = false) _
                        OrElse (Me._tCustomer.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If ((previousValue Is Nothing) _
                            = false) Then
                    Me._tCustomer.Entity = Nothing
                    previousValue.tCustomerContacts.Remove(Me)
                End If
                Me._tCustomer.Entity = value
                If ((value Is Nothing) _
                            = false) Then
                    value.tCustomerContacts.Add(Me)
                    Me._CustomerID = value.ID
                Else
                    Me._CustomerID = CType(Nothing, Global.System.Nullable(Of Decimal))
                End If
                Me.SendPropertyChanged("tCustomer")
            End If
        End Set
    End Property
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tStreet_tCustomerContact", Storage:="_tStreet", ThisKey:="StreetID", OtherKey:="ID", IsForeignKey:=true)>
    Public Property tStreet() As tStreet
        Get
            Return Me._tStreet.Entity
        End Get
        Set
            Dim previousValue As tStreet = Me._tStreet.Entity
            If ((Object.Equals(previousValue, value) = false) _
                        OrElse (Me._tStreet.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If ((previousValue Is Nothing) _
                            = false) Then
                    Me._tStreet.Entity = Nothing
                    previousValue.tCustomerContacts.Remove(Me)
                End If
                Me._tStreet.Entity = value
                If ((value Is Nothing) _
                            = false) Then
                    value.tCustomerContacts.Add(Me)
                    Me._StreetID = value.ID
                Else
                    Me._StreetID = CType(Nothing, Global.System.Nullable(Of Decimal))
                End If
                Me.SendPropertyChanged("tStreet")
            End If
        End Set
    End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tPostCode_tCustomerContact", Storage:="_tPostCode", ThisKey:="PostCodeID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property tPostCode() As tPostCode
		Get
			Return Me._tPostCode.Entity
		End Get
		Set
			Dim previousValue As tPostCode = Me._tPostCode.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tPostCode.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing)  _
							= false) Then
					Me._tPostCode.Entity = Nothing
					previousValue.tCustomerContacts.Remove(Me)
				End If
				Me._tPostCode.Entity = value
				If ((value Is Nothing)  _
							= false) Then
					value.tCustomerContacts.Add(Me)
					Me._PostCodeID = value.ID
				Else
					Me._PostCodeID = CType(Nothing,Global.System.Nullable(Of Decimal))
				End If
				Me.SendPropertyChanged("tPostCode")
			End If
			
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tArea_tCustomerContact", Storage:="_tArea", ThisKey:="AreaID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property tArea() As tArea
		Get
			Return Me._tArea.Entity
		End Get
		Set
			Dim previousValue As tArea = Me._tArea.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tArea.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If ((previousValue Is Nothing)  _
							= false) Then
					Me._tArea.Entity = Nothing
					previousValue.tCustomerContacts.Remove(Me)
				End If
				Me._tArea.Entity = value
				If ((value Is Nothing)  _
							= false) Then
					value.tCustomerContacts.Add(Me)
					Me._AreaID = value.ID
				Else
					Me._AreaID = CType(Nothing,Global.System.Nullable(Of Decimal))
				End If
				Me.SendPropertyChanged("tArea")
			End If
			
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
	
	Private Sub attach_tOrders(ByVal entity As tOrder)
		Me.SendPropertyChanging
		entity.tCustomerContact = Me
	End Sub
	
	Private Sub detach_tOrders(ByVal entity As tOrder)
		Me.SendPropertyChanging
		entity.tCustomerContact = Nothing
	End Sub
End Class
