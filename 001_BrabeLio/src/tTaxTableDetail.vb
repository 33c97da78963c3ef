' Maps rows of dbo.tTaxTableDetail, each linking a tTaxTable to a tTaxType through two nullable
' key columns, to LINQ to SQL objects. The tTaxTable and tTaxType properties set the matching key
' and move this row between the parents' tTaxTableDetails sets, whose handlers in turn call back
' into these setters. The key properties can be written directly only while the matching reference
' is neither loaded nor assigned. Change events fire only for values that actually differ.
Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tTaxTableDetail")>  _
Partial Public Class tTaxTableDetail
	Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Decimal
	
	Private _TaxTableID As System.Nullable(Of Decimal)
	
	Private _TaxTypeID As System.Nullable(Of Decimal)
	
	Private _tTaxType As EntityRef(Of tTaxType)
	
	Private _tTaxTable As EntityRef(Of tTaxTable)
	
	#Region "Extensibility Method Definitions"
	Partial Private Sub OnCreated()
	End Sub
	#End Region
	
	Public Sub New()
		MyBase.New
		' A default EntityRef holds no entity and reports HasLoadedOrAssignedValue as False, which
		' is what lets the key setters below run on a new row.
		Me._tTaxType = CType(Nothing,EntityRef(Of tTaxType))
		Me._tTaxTable = CType(Nothing,EntityRef(Of tTaxTable))
		' OnCreated is a partial hook; if no other part of the class gives it a body, the call is
		' dropped.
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TaxTableID", DbType:="Decimal(18,0)")>  _
	Public Property TaxTableID() As System.Nullable(Of Decimal)
		Get
			Return Me._TaxTableID
		End Get
		Set
			' Nullable Equals treats two Nothing values as equal, so writing Nothing over Nothing
			' raises no events.
			If (Me._TaxTableID.Equals(value) = false) Then
				If Me._tTaxTable.HasLoadedOrAssignedValue Then
					Throw New ForeignKeyReferenceAlreadyHasValueException()
				End If
				Me.SendPropertyChanging
				Me._TaxTableID = value
				Me.SendPropertyChanged("TaxTableID")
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
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tTaxType_tTaxTableDetail", Storage:="_tTaxType", ThisKey:="TaxTypeID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property tTaxType() As tTaxType
		Get
			Return Me._tTaxType.Entity
		End Get
		Set
			Dim previousValue As tTaxType = Me._tTaxType.Entity
			' The second test lets the first assignment through even when both sides are Nothing.
			' On a new row, assigning Nothing still marks the reference as assigned and clears
			' TaxTypeID, after which the TaxTypeID setter throws on any different value.
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tTaxType.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tTaxType.Entity = Nothing
					previousValue.tTaxTableDetails.Remove(Me)
				End If
				Me._tTaxType.Entity = value
				If (Not (value) Is Nothing) Then
					value.tTaxTableDetails.Add(Me)
					' The key is written straight to the field, bypassing the TaxTypeID setter,
					' which would throw now that the reference is assigned.
					Me._TaxTypeID = value.ID
				Else
					Me._TaxTypeID = CType(Nothing,Nullable(Of Decimal))
				End If
				Me.SendPropertyChanged("tTaxType")
			End If
		End Set
	End Property
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tTaxTable_tTaxTableDetail", Storage:="_tTaxTable", ThisKey:="TaxTableID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property tTaxTable() As tTaxTable
		Get
			Return Me._tTaxTable.Entity
		End Get
		Set
			' Same steps as the tTaxType setter above, applied to the tax table link and its
			' TaxTableID key.
			Dim previousValue As tTaxTable = Me._tTaxTable.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tTaxTable.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tTaxTable.Entity = Nothing
					' Clearing Entity first makes the detach handler's nested assignment of
					' Nothing a no-op.
					previousValue.tTaxTableDetails.Remove(Me)
				End If
				Me._tTaxTable.Entity = value
				If (Not (value) Is Nothing) Then
					value.tTaxTableDetails.Add(Me)
					Me._TaxTableID = value.ID
				Else
					Me._TaxTableID = CType(Nothing,Nullable(Of Decimal))
				End If
				Me.SendPropertyChanged("tTaxTable")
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
