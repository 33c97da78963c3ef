Option Strict Off
Option Explicit On

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tMaterialWebLang")>  _
Partial Public Class tMaterialWebLang
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Decimal
	
	Private _MaterialID As System.Nullable(Of Decimal)
	
	Private _LangCode As String
	
	Private _Descr As String
	
	Private _IsDirty As Boolean
	
	Private _tMaterial As System.Data.Linq.EntityRef(Of tMaterial)
	
	Public Sub New()
		MyBase.New
		Me._tMaterial = CType(Nothing,System.Data.Linq.EntityRef(Of tMaterial))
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MaterialID", DbType:="Decimal(18,0)")>  _
	Public Property MaterialID() As System.Nullable(Of Decimal)
		Get
			Return Me._MaterialID
		End Get
		Set
			If (Me._MaterialID.Equals(value) = false) Then
				If Me._tMaterial.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._MaterialID = value
				Me.SendPropertyChanged("MaterialID")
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
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tMaterial_tMaterialWebLang", Storage:="_tMaterial", ThisKey:="MaterialID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property tMaterial() As tMaterial
		Get
			Return Me._tMaterial.Entity
		End Get
		Set
			Dim previousValue As tMaterial = Me._tMaterial.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tMaterial.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tMaterial.Entity = Nothing
					previousValue.tMaterialWebLangs.Remove(Me)
				End If
				Me._tMaterial.Entity = value
				If (Not (value) Is Nothing) Then
					value.tMaterialWebLangs.Add(Me)
					Me._MaterialID = value.ID
				Else
					Me._MaterialID = CType(Nothing,System.Nullable(Of Decimal))
				End If
				Me.SendPropertyChanged("tMaterial")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tMetricWebLang")>  _
Partial Public Class tMetricWebLang
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Decimal
	
	Private _MetricID As System.Nullable(Of Decimal)
	
	Private _LangCode As String
	
	Private _Descr As String
	
	Private _IsDirty As Boolean
	
	Private _tMetric As System.Data.Linq.EntityRef(Of tMetric)
	
	Public Sub New()
		MyBase.New
		Me._tMetric = CType(Nothing,System.Data.Linq.EntityRef(Of tMetric))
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MetricID", DbType:="Decimal(18,0)")>  _
	Public Property MetricID() As System.Nullable(Of Decimal)
		Get
			Return Me._MetricID
		End Get
		Set
			If (Me._MetricID.Equals(value) = false) Then
				If Me._tMetric.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._MetricID = value
				Me.SendPropertyChanged("MetricID")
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
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tMetric_tMetricWebLang", Storage:="_tMetric", ThisKey:="MetricID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property tMetric() As tMetric
		Get
			Return Me._tMetric.Entity
		End Get
		Set
			Dim previousValue As tMetric = Me._tMetric.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tMetric.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tMetric.Entity = Nothing
					previousValue.tMetricWebLangs.Remove(Me)
				End If
				Me._tMetric.Entity = value
				If (Not (value) Is Nothing) Then
					value.tMetricWebLangs.Add(Me)
					Me._MetricID = value.ID
				Else
					Me._MetricID = CType(Nothing,System.Nullable(Of Decimal))
				End If
				Me.SendPropertyChanged("tMetric")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tVariationWebLang")>  _
Partial Public Class tVariationWebLang
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
	
	Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
	
	Private _ID As Decimal
	
	Private _VariationID As System.Nullable(Of Decimal)
	
	Private _LangCode As String
	
	Private _Descr As String
	
	Private _IsDirty As Boolean
	
	Private _tVariation As System.Data.Linq.EntityRef(Of tVariation)
	
	Public Sub New()
		MyBase.New
		Me._tVariation = CType(Nothing,System.Data.Linq.EntityRef(Of tVariation))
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
	
	<Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_VariationID", DbType:="Decimal(18,0)")>  _
	Public Property VariationID() As System.Nullable(Of Decimal)
		Get
			Return Me._VariationID
		End Get
		Set
			If (Me._VariationID.Equals(value) = false) Then
				If Me._tVariation.HasLoadedOrAssignedValue Then
					Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
				End If
				Me.SendPropertyChanging
				Me._VariationID = value
				Me.SendPropertyChanged("VariationID")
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
	
	<Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tVariation_tVariationWebLang", Storage:="_tVariation", ThisKey:="VariationID", OtherKey:="ID", IsForeignKey:=true)>  _
	Public Property tVariation() As tVariation
		Get
			Return Me._tVariation.Entity
		End Get
		Set
			Dim previousValue As tVariation = Me._tVariation.Entity
			If ((Object.Equals(previousValue, value) = false)  _
						OrElse (Me._tVariation.HasLoadedOrAssignedValue = false)) Then
				Me.SendPropertyChanging
				If (Not (previousValue) Is Nothing) Then
					Me._tVariation.Entity = Nothing
					previousValue.tVariationWebLangs.Remove(Me)
				End If
				Me._tVariation.Entity = value
				If (Not (value) Is Nothing) Then
					value.tVariationWebLangs.Add(Me)
					Me._VariationID = value.ID
				Else
					Me._VariationID = CType(Nothing,System.Nullable(Of Decimal))
				End If
				Me.SendPropertyChanged("tVariation")
			End If
		End Set
	End Property
	
	Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
	
	Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
	
	Protected Overridable Sub SendPropertyChanging()
		If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
		End If
	End Sub
	
	Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
		If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
					= true) Then
			RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
		End If
	End Sub
End Class
