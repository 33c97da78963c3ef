Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping



<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tMoneyType")>  _
Public Class tMoneyType
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Decimal
	
	Private _Descr As String
	
	Private _dAmount As Decimal
	
	Public Sub New()
		MyBase.New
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Descr", DbType:="NVarChar(100)")>  _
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_dAmount", DbType:="Decimal(25,10) NOT NULL")>  _
	Public Property dAmount() As Decimal
		Get
			Return Me._dAmount
		End Get
		Set
			If ((Me._dAmount = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._dAmount = value
				Me.SendPropertyChanged("dAmount")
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
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tGiftCard")>  _
Public Class tGiftCard
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Decimal
	
	Private _CustomerID As Nullable(Of Decimal)
	
	Private _sNo As String
	
	Private _sPass As String
	
	Private _dtDateIssued As Nullable(Of Date)
	
	Private _IsValid As Boolean
	
	Private _tGiftCardDetails As EntitySet(Of tGiftCardDetail)
	
	Private _tMoneyMoveDetails As EntitySet(Of tMoneyMoveDetail)
	
	Private _tCustomer As EntityRef(Of tCustomer)
	
	Public Sub New()
		MyBase.New
		Me._tGiftCardDetails = New EntitySet(Of tGiftCardDetail)(AddressOf Me.attach_tGiftCardDetails, AddressOf Me.detach_tGiftCardDetails)
		Me._tMoneyMoveDetails = New EntitySet(Of tMoneyMoveDetail)(AddressOf Me.attach_tMoneyMoveDetails, AddressOf Me.detach_tMoneyMoveDetails)
		Me._tCustomer = New EntityRef(Of tCustomer)()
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerID", DbType:="Decimal(18,0)")>  _
	Public Property CustomerID() As Nullable(Of Decimal)
		Get
			Return Me._CustomerID
		End Get
		Set
			If (Me._CustomerID.Equals(value) = false) Then
				If (Me._tCustomer.HasLoadedOrAssignedValue = true) Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._CustomerID = value
				Me.SendPropertyChanged("CustomerID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_sNo", DbType:="NVarChar(100)")>  _
	Public Property sNo() As String
		Get
			Return Me._sNo
		End Get
		Set
			If (String.Equals(Me._sNo, value) = false) Then
				Me.SendPropertyChanging
				Me._sNo = value
				Me.SendPropertyChanged("sNo")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_sPass", DbType:="NVarChar(50)")>  _
	Public Property sPass() As String
		Get
			Return Me._sPass
		End Get
		Set
			If (String.Equals(Me._sPass, value) = false) Then
				Me.SendPropertyChanging
				Me._sPass = value
				Me.SendPropertyChanged("sPass")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_dtDateIssued", DbType:="Date")>  _
	Public Property dtDateIssued() As Nullable(Of Date)
		Get
			Return Me._dtDateIssued
		End Get
		Set
			If (Me._dtDateIssued.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._dtDateIssued = value
				Me.SendPropertyChanged("dtDateIssued")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsValid", DbType:="Bit NOT NULL")>  _
	Public Property IsValid() As Boolean
		Get
			Return Me._IsValid
		End Get
		Set
			If ((Me._IsValid = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._IsValid = value
				Me.SendPropertyChanged("IsValid")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tGiftCard_tGiftCardDetail", Storage:="_tGiftCardDetails", ThisKey:="ID", OtherKey:="GiftCardID")>  _
	Public Property tGiftCardDetails() As EntitySet(Of tGiftCardDetail)
		Get
			Return Me._tGiftCardDetails
		End Get
		Set
			Me._tGiftCardDetails.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tGiftCard_tMoneyMoveDetail", Storage:="_tMoneyMoveDetails", ThisKey:="ID", OtherKey:="GiftCardID")>  _
	Public Property tMoneyMoveDetails() As EntitySet(Of tMoneyMoveDetail)
		Get
			Return Me._tMoneyMoveDetails
		End Get
		Set
			Me._tMoneyMoveDetails.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tCustomer_tGiftCard", Storage:="_tCustomer", ThisKey:="CustomerID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property tCustomer() As tCustomer
		Get
			Return Me._tCustomer.Entity
		End Get
		Set
			Dim previousValue As tCustomer = Me._tCustomer.Entity
			If ((Object.Equals(previousValue, value)  _
						= false)  _
						OrElse (Me._tCustomer.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tCustomer.Entity = Nothing
					previousValue.tGiftCards.Remove(Me)
				End If
				Me._tCustomer.Entity = value
				If (Not (value) Is Nothing) Then
					value.tGiftCards.Add(Me)
					Me._CustomerID = value.ID
				Else
					Me._CustomerID = CType(Nothing,Nullable(Of Decimal))
				End If
				Me.SendPropertyChanged("tCustomer")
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
	
	Private Sub attach_tGiftCardDetails(ByVal entity As tGiftCardDetail)
		Me.SendPropertyChanging
		entity.tGiftCard = Me
	End Sub
	
	Private Sub detach_tGiftCardDetails(ByVal entity As tGiftCardDetail)
		Me.SendPropertyChanging
		entity.tGiftCard = Nothing
	End Sub
	
	Private Sub attach_tMoneyMoveDetails(ByVal entity As tMoneyMoveDetail)
		Me.SendPropertyChanging
		entity.tGiftCard = Me
	End Sub
	
	Private Sub detach_tMoneyMoveDetails(ByVal entity As tMoneyMoveDetail)
		Me.SendPropertyChanging
		entity.tGiftCard = Nothing
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tGiftCardDetail")>  _
Public Class tGiftCardDetail
	Implements INotifyPropertyChanging, INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Decimal
	
	Private _GiftCardID As Nullable(Of Decimal)
	
	Private _dOriginalAmount As Decimal
	
	Private _dCurrentAmount As Decimal
	
	Private _dtDateIssued As Nullable(Of Date)
	
	Private _tGiftCard As EntityRef(Of tGiftCard)
	
	Public Sub New()
		MyBase.New
		Me._tGiftCard = New EntityRef(Of tGiftCard)()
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_GiftCardID", DbType:="Decimal(18,0)")>  _
	Public Property GiftCardID() As Nullable(Of Decimal)
		Get
			Return Me._GiftCardID
		End Get
		Set
			If (Me._GiftCardID.Equals(value) = false) Then
				If (Me._tGiftCard.HasLoadedOrAssignedValue = true) Then
					Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._GiftCardID = value
				Me.SendPropertyChanged("GiftCardID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_dOriginalAmount", DbType:="Decimal(25,10) NOT NULL")>  _
	Public Property dOriginalAmount() As Decimal
		Get
			Return Me._dOriginalAmount
		End Get
		Set
			If ((Me._dOriginalAmount = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._dOriginalAmount = value
				Me.SendPropertyChanged("dOriginalAmount")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_dCurrentAmount", DbType:="Decimal(25,10) NOT NULL")>  _
	Public Property dCurrentAmount() As Decimal
		Get
			Return Me._dCurrentAmount
		End Get
		Set
			If ((Me._dCurrentAmount = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._dCurrentAmount = value
				Me.SendPropertyChanged("dCurrentAmount")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_dtDateIssued", DbType:="Date")>  _
	Public Property dtDateIssued() As Nullable(Of Date)
		Get
			Return Me._dtDateIssued
		End Get
		Set
			If (Me._dtDateIssued.Equals(value) = false) Then
				Me.SendPropertyChanging
				Me._dtDateIssued = value
				Me.SendPropertyChanged("dtDateIssued")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tGiftCard_tGiftCardDetail", Storage:="_tGiftCard", ThisKey:="GiftCardID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property tGiftCard() As tGiftCard
		Get
			Return Me._tGiftCard.Entity
		End Get
		Set
			Dim previousValue As tGiftCard = Me._tGiftCard.Entity
			If ((Object.Equals(previousValue, value)  _
						= false)  _
						OrElse (Me._tGiftCard.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tGiftCard.Entity = Nothing
					previousValue.tGiftCardDetails.Remove(Me)
				End If
				Me._tGiftCard.Entity = value
				If (Not (value) Is Nothing) Then
					value.tGiftCardDetails.Add(Me)
					Me._GiftCardID = value.ID
				Else
					Me._GiftCardID = CType(Nothing,Nullable(Of Decimal))
				End If
				Me.SendPropertyChanged("tGiftCard")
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
End Class
