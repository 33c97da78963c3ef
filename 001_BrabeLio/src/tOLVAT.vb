' Maps rows of the dbo.tOLVAT table to objects that LINQ to SQL loads, tracks and saves. Each
' object holds a decimal dVAT and two optional links, one to a tOrderLine and one to a tTaxType.
' Every setter acts only when the new value differs: it raises PropertyChanging, writes the field,
' then raises PropertyChanged. Each link is held both as a nullable key column and as an
' EntityRef. The reference setters write the key themselves and keep the other side's tOLVATs set
' in step, while the key setters refuse changes once the reference is loaded or assigned.
Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tOLVAT")>  _
Partial Public Class tOLVAT
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	''' <summary>
	''' One shared instance with an empty property name is reused for every PropertyChanging event,
	''' so handlers learn that the row is about to change but not which property.
	''' </summary>
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Decimal
	
	Private _OrderLineID As System.Nullable(Of Decimal)
	
	Private _TaxTypeID As System.Nullable(Of Decimal)
	
	Private _dVAT As Decimal
	
	Private _tTaxType As EntityRef(Of tTaxType)
	
	Private _tOrderLine As EntityRef(Of tOrderLine)
	
	#Region "Extensibility Method Definitions"
	Partial Private Sub OnCreated()
	End Sub
	#End Region
	
	Public Sub New()
		MyBase.New
		Me._tTaxType = CType(Nothing,EntityRef(Of tTaxType))
		Me._tOrderLine = CType(Nothing,EntityRef(Of tOrderLine))
		OnCreated
	End Sub
	
	''' <summary>
	''' The database fills this identity key, and with AutoSync.OnInsert the context copies the
	''' generated value back into ID after an insert.
	''' </summary>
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OrderLineID", DbType:="Decimal(18,0)")>  _
	Public Property OrderLineID() As System.Nullable(Of Decimal)
		Get
			Return Me._OrderLineID
		End Get
		Set
			If (Me._OrderLineID.Equals(value) = false) Then
				' Once the tOrderLine object is loaded or assigned, the key may change only
				' through that property. For example, after assigning an order line whose ID is 5,
				' setting OrderLineID to 7 throws, while setting it to 5 is skipped as unchanged.
				If Me._tOrderLine.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._OrderLineID = value
				Me.SendPropertyChanged("OrderLineID")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TaxTypeID", DbType:="Decimal(18,0)")>  _
	Public Property TaxTypeID() As System.Nullable(Of Decimal)
		Get
			Return Me._TaxTypeID
		End Get
		Set
			If (Me._TaxTypeID.Equals(value) = false) Then
				If Me._tTaxType.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._TaxTypeID = value
				Me.SendPropertyChanged("TaxTypeID")
			End If
		End Set
	End Property
	
	''' <summary>
	''' Decimal equality ignores scale, so replacing 1.0 with 1.00 counts as no change, raises no
	''' events and keeps the stored 1.0.
	''' </summary>
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_dVAT", DbType:="Decimal(25,10) NOT NULL")>  _
	Public Property dVAT() As Decimal
		Get
			Return Me._dVAT
		End Get
		Set
			If ((Me._dVAT = value)  _
						= false) Then
				Me.SendPropertyChanging
				Me._dVAT = value
				Me.SendPropertyChanged("dVAT")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tTaxType_tOLVAT", Storage:="_tTaxType", ThisKey:="TaxTypeID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property tTaxType() As tTaxType
		Get
			Return Me._tTaxType.Entity
		End Get
		Set
			Dim previousValue As tTaxType = Me._tTaxType.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tTaxType.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					' The reference is cleared before Remove because Remove runs the tax type's
					' detach handler, which sets this property to Nothing again; finding Nothing
					' already stored, that nested call stops at the equality test instead of
					' repeating the removal.
					Me._tTaxType.Entity = Nothing
					previousValue.tOLVATs.Remove(Me)
				End If
				' Storing the new entity before Add matters for the same reason: Add runs the
				' attach handler, which assigns this same object back, and the nested call ends at
				' the equality test.
				Me._tTaxType.Entity = value
				If (Not (value) Is Nothing) Then
					value.tOLVATs.Add(Me)
					Me._TaxTypeID = value.ID
				Else
					Me._TaxTypeID = CType(Nothing,Nullable(Of Decimal))
				End If
				Me.SendPropertyChanged("tTaxType")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tOrderLine_tOLVAT", Storage:="_tOrderLine", ThisKey:="OrderLineID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property tOrderLine() As tOrderLine
		Get
			Return Me._tOrderLine.Entity
		End Get
		Set
			Dim previousValue As tOrderLine = Me._tOrderLine.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tOrderLine.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tOrderLine.Entity = Nothing
					previousValue.tOLVATs.Remove(Me)
				End If
				Me._tOrderLine.Entity = value
				If (Not (value) Is Nothing) Then
					value.tOLVATs.Add(Me)
					Me._OrderLineID = value.ID
				Else
					Me._OrderLineID = CType(Nothing,Nullable(Of Decimal))
				End If
				Me.SendPropertyChanged("tOrderLine")
			End If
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
End Class
