' Maps rows of dbo.tTaxType, each holding a description, a decimal dValue and an IsDirty flag.
' Each row is the parent side of two links: the tOLVAT rows and the tTaxTableDetail rows whose
' TaxTypeID equals its ID. Each child set is an EntitySet built with an attach handler and a
' detach handler. Adding a row to a set points that row's tTaxType back here, and removing it
' clears that reference; the child's own setter then fixes its key and ends the round trip.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tTaxType")>  _
Partial Public Class tTaxType
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Decimal
	
	Private _Descr As String
	
	Private _dValue As Decimal
	
	Private _IsDirty As Boolean
	
	Private _tTaxTableDetails As EntitySet(Of tTaxTableDetail)
	
	Private _tOLVATs As EntitySet(Of tOLVAT)
	
	#Region "Extensibility Method Definitions"
	Partial Private Sub OnCreated()
	End Sub
	#End Region
	
	Public Sub New()
		MyBase.New
		' EntitySet calls the first handler for each entity added and the second for each one
		' removed, keeping each child's reference and key in step with membership of the set.
		Me._tTaxTableDetails = New EntitySet(Of tTaxTableDetail)(AddressOf Me.attach_tTaxTableDetails, AddressOf Me.detach_tTaxTableDetails)
		Me._tOLVATs = New EntitySet(Of tOLVAT)(AddressOf Me.attach_tOLVATs, AddressOf Me.detach_tOLVATs)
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Descr", DbType:="NVarChar(100)")>  _
	Public Property Descr() As String
		Get
			Return Me._Descr
		End Get
		Set
			' String.Equals here is ordinal and case-sensitive, so changing "abc" to "ABC" raises
			' events, and Nothing and an empty string count as different values.
			If (String.Equals(Me._Descr, value) = false) Then
				Me.SendPropertyChanging
				Me._Descr = value
				Me.SendPropertyChanged("Descr")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_dValue", DbType:="Decimal(25,10) NOT NULL")>  _
	Public Property dValue() As Decimal
		Get
			Return Me._dValue
		End Get
		Set
			If ((Me._dValue = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._dValue = value
				Me.SendPropertyChanged("dValue")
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
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tTaxType_tTaxTableDetail", Storage:="_tTaxTableDetails", ThisKey:="ID", OtherKey:="TaxTypeID")>  _
	Public Property tTaxTableDetails() As EntitySet(Of tTaxTableDetail)
		Get
			Return Me._tTaxTableDetails
		End Get
		Set
			' Assign replaces the set's contents with the given items rather than swapping in the
			' passed object, so the field keeps the attach and detach handlers wired up in the
			' constructor.
			Me._tTaxTableDetails.Assign(value)
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tTaxType_tOLVAT", Storage:="_tOLVATs", ThisKey:="ID", OtherKey:="TaxTypeID")>  _
	Public Property tOLVATs() As EntitySet(Of tOLVAT)
		Get
			Return Me._tOLVATs
		End Get
		Set
			Me._tOLVATs.Assign(value)
		End Set
	End Property
	
	Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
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
	
	Private Sub attach_tTaxTableDetails(ByVal entity As tTaxTableDetail)
		Me.SendPropertyChanging
		' The child's setter stores this object as its tax type and copies this ID into its
		' TaxTypeID, so a row added through the collection ends up with a matching key.
		entity.tTaxType = Me
	End Sub
	
	Private Sub detach_tTaxTableDetails(ByVal entity As tTaxTableDetail)
		Me.SendPropertyChanging
		' Clearing the child's reference also sets its TaxTypeID to Nothing, so a row removed from
		' the set is left with no tax type at all.
		entity.tTaxType = Nothing
	End Sub
	
	Private Sub attach_tOLVATs(ByVal entity As tOLVAT)
		Me.SendPropertyChanging
		entity.tTaxType = Me
	End Sub
	
	Private Sub detach_tOLVATs(ByVal entity As tOLVAT)
		Me.SendPropertyChanging
		entity.tTaxType = Nothing
	End Sub
End Class
