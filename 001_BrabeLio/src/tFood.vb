' Maps one row of the dbo.tFood table to an object for LINQ to SQL, with one property per column
' and one property per relation to other tables. Every setter raises PropertyChanging before it
' writes and PropertyChanged after, which is how a DataContext learns what to update on
' SubmitChanges. The EntitySet properties hold child rows whose FoodID (or BundleID, for the
' second order-line set) equals this ID. The EntityRef properties hold parent rows found through
' the nullable foreign-key columns. The parent setters and the attach/detach callbacks keep both
' ends of each relation in step. Once a parent reference has been loaded or assigned, its raw key
' column can only change through the parent property; setting the key directly then throws.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' LINQ to SQL reads this attribute to know which table rows of this class come from and are
''' written to.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tFood")> _
Public Class tFood
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Shared by every instance so that SendPropertyChanging allocates nothing per change; as a
    ''' result, PropertyChanging listeners always receive an empty property name.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Gives each collection its attach and detach callbacks, so adding an item to or removing it
    ''' from a collection also sets or clears that item's reference back to this food.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        _tFoodLines = New EntitySet(Of tFoodLine)(AddressOf Me.attach_tFoodLines, AddressOf Me.detach_tFoodLines)
        _tFoodVariations = New EntitySet(Of tFoodVariation)(AddressOf Me.attach_tFoodVariations, AddressOf Me.detach_tFoodVariations)
        _tToppings = New EntitySet(Of tTopping)(AddressOf Me.attach_tToppings, AddressOf Me.detach_tToppings)
        _tFoodPictures = New EntitySet(Of tFoodPicture)(AddressOf Me.attach_tFoodPictures, AddressOf Me.detach_tFoodPictures)
        _tFoodAvailableFreqs = New EntitySet(Of tFoodAvailableFreq)(AddressOf Me.attach_tFoodAvailableFreqs, AddressOf Me.detach_tFoodAvailableFreqs)
        _tFoodWebLangs = New EntitySet(Of tFoodWebLang)(AddressOf Me.attach_tFoodWebLangs, AddressOf Me.detach_tFoodWebLangs)
        _tFoodBundles = New EntitySet(Of tFoodBundle)(AddressOf Me.attach_tFoodBundles, AddressOf Me.detach_tFoodBundles)
        _tOrderLines = New EntitySet(Of tOrderLine)(AddressOf Me.attach_tOrderLines, AddressOf Me.detach_tOrderLines)
        ' This second order-line set is matched on BundleID rather than FoodID, so its callbacks
        ' set the line's tFood1 reference instead of tFood.
        _tOrderLines1 = New EntitySet(Of tOrderLine)(AddressOf Me.attach_tOrderLines1, AddressOf Me.detach_tOrderLines1)
        _tFoodDiscounts = New EntitySet(Of tFoodDiscount)(AddressOf Me.attach_tFoodDiscounts, AddressOf Me.detach_tFoodDiscounts)
        ' EntityRef is a structure, so assigning Nothing gives its default: no entity, and
        ' HasLoadedOrAssignedValue is False until a parent is loaded or assigned.
        _tFoodGroup = Nothing
        _tMetric = Nothing
        _tStation = Nothing
        _tTaxTable = Nothing
    End Sub

    ''' <summary>
    ''' Column fields are named in the Storage setting of each ColumnAttribute, so LINQ to SQL reads
    ''' and writes them directly when loading rows, without running the property setters; renaming a
    ''' field means updating that string too.
    ''' </summary>
    Private _ID As Decimal
    Private _Descr As String
    Private _FoodGroupID As Global.System.Nullable(Of Decimal)
    Private _sNo As String
    Private _bActive As Boolean
    Private _iOrder As Integer
    Private _dVAT As Decimal
    Private _IsDeleted As Boolean
    Private _bBundle As Boolean
    Private _iType As Integer
    Private _dQuantity As Decimal
    Private _dFreeEvery As Decimal
    Private _dFreeQty As Decimal
    Private _MetricID As Global.System.Nullable(Of Decimal)
    Private _IsDirty As Boolean
    Private _IsForWeb As Boolean
    Private _IsAvailable As Boolean
    Private _CanChangeMaterials As Boolean
    Private _iFrontPageNo As Integer
    Private _dAvailableQty As Decimal
    Private _hasQtyAvailability As Boolean
    Private _bAllowDiscount As Boolean
    Private _TaxTableID As Global.System.Nullable(Of Decimal)
    Private _StationID As Global.System.Nullable(Of Decimal)
    Private _iPrepareMinutes As Integer
    Private _IsDishOfDay As Boolean
    ''' <summary>
    ''' Child collections, one per association below; each is created in the constructor and never
    ''' replaced, only refilled through Assign.
    ''' </summary>
    Private _tFoodLines As EntitySet(Of tFoodLine)
    Private _tFoodVariations As EntitySet(Of tFoodVariation)
    Private _tToppings As EntitySet(Of tTopping)
    Private _tFoodPictures As EntitySet(Of tFoodPicture)
    Private _tFoodAvailableFreqs As EntitySet(Of tFoodAvailableFreq)
    Private _tFoodWebLangs As EntitySet(Of tFoodWebLang)
    Private _tFoodBundles As EntitySet(Of tFoodBundle)
    Private _tOrderLines As EntitySet(Of tOrderLine)
    Private _tOrderLines1 As EntitySet(Of tOrderLine)
    Private _tFoodDiscounts As EntitySet(Of tFoodDiscount)
    ''' <summary>
    ''' Parent references; each sits beside a nullable key field, and the association setters copy
    ''' the parent's ID into that field so the two agree.
    ''' </summary>
    Private _tFoodGroup As EntityRef(Of tFoodGroup)
    Private _tMetric As EntityRef(Of tMetric)
    Private _tStation As EntityRef(Of tStation)
    Private _tTaxTable As EntityRef(Of tTaxTable)

    ''' <summary>
    ''' Identity column: the database chooses the value on insert, and AutoSync.OnInsert copies it
    ''' back into _ID after SubmitChanges, so a new food has ID 0 until it is saved.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Decimal(18,0) NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property ID() As Decimal
        Get
            Return Me._ID
        End Get
        Set(ByVal value As Decimal)
            ' Setting the same value again raises no events, so the entity is not reported as
            ' changed.
            If (Me._ID <> value) Then
                Me.SendPropertyChanging()
                Me._ID = value
                Me.SendPropertyChanged("ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Descr", DbType:="NVarChar(200)")> _
    Public Property Descr() As String
        Get
            Return Me._Descr
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side; Nothing and an empty string
            ' count as different, so switching between them is a change.
            If (String.Equals(Me._Descr, value) = False) Then
                Me.SendPropertyChanging()
                Me._Descr = value
                Me.SendPropertyChanged("Descr")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable key into the food-group table; Nothing means the food belongs to no group.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FoodGroupID", DbType:="Decimal(18,0)")> _
    Public Property FoodGroupID() As Global.System.Nullable(Of Decimal)
        Get
            Return Me._FoodGroupID
        End Get
        Set(ByVal value As Global.System.Nullable(Of Decimal))
            ' Nullable.Equals treats two Nothing values as equal and otherwise compares the
            ' decimals, so Nothing to 3 or 3 to 4 passes this test.
            If (Me._FoodGroupID.Equals(value) = False) Then
                ' Once tFoodGroup has been loaded or assigned, the key may only change through
                ' that property; for example, after food.tFoodGroup = g, setting food.FoodGroupID
                ' = 5 throws here and leaves the key unchanged.
                If Me._tFoodGroup.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging()
                Me._FoodGroupID = value
                Me.SendPropertyChanged("FoodGroupID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Mapped to NVarChar(10); the length is not checked in this setter, so an overlong value is
    ''' only met by the database on submit.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_sNo", DbType:="NVarChar(10)")> _
    Public Property sNo() As String
        Get
            Return Me._sNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._sNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._sNo = value
                Me.SendPropertyChanged("sNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Not-null bit column; the default False is what a new, unset food is saved with.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_bActive", DbType:="Bit NOT NULL")> _
    Public Property bActive() As Boolean
        Get
            Return Me._bActive
        End Get
        Set(ByVal value As Boolean)
            If (Me._bActive <> value) Then
                Me.SendPropertyChanging()
                Me._bActive = value
                Me.SendPropertyChanged("bActive")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column stored as given; no range is enforced here.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_iOrder", DbType:="Int NOT NULL")> _
    Public Property iOrder() As Integer
        Get
            Return Me._iOrder
        End Get
        Set(ByVal value As Integer)
            If (Me._iOrder <> value) Then
                Me.SendPropertyChanging()
                Me._iOrder = value
                Me.SendPropertyChanged("iOrder")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(25,10) holds up to 15 digits before the point and 10 after it, which is narrower
    ''' than the .NET Decimal this property accepts.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_dVAT", DbType:="Decimal(25,10) NOT NULL")> _
    Public Property dVAT() As Decimal
        Get
            Return Me._dVAT
        End Get
        Set(ByVal value As Decimal)
            If (Me._dVAT <> value) Then
                Me.SendPropertyChanging()
                Me._dVAT = value
                Me.SendPropertyChanged("dVAT")
            End If
        End Set
    End Property

    ''' <summary>
    ''' A stored column like the others; setting it only changes the field and raises the change
    ''' events, and does not remove the row.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsDeleted", DbType:="Bit NOT NULL")> _
    Public Property IsDeleted() As Boolean
        Get
            Return Me._IsDeleted
        End Get
        Set(ByVal value As Boolean)
            If (Me._IsDeleted <> value) Then
                Me.SendPropertyChanging()
                Me._IsDeleted = value
                Me.SendPropertyChanged("IsDeleted")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_bBundle", DbType:="Bit NOT NULL")> _
    Public Property bBundle() As Boolean
        Get
            Return Me._bBundle
        End Get
        Set(ByVal value As Boolean)
            If (Me._bBundle <> value) Then
                Me.SendPropertyChanging()
                Me._bBundle = value
                Me.SendPropertyChanged("bBundle")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column with no range check in this setter; the meaning of each value is decided by
    ''' the code that reads it.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_iType", DbType:="Int NOT NULL")> _
    Public Property iType() As Integer
        Get
            Return Me._iType
        End Get
        Set(ByVal value As Integer)
            If (Me._iType <> value) Then
                Me.SendPropertyChanging()
                Me._iType = value
                Me.SendPropertyChanged("iType")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same Decimal(25,10) mapping and same-value guard as dVAT.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_dQuantity", DbType:="Decimal(25,10) NOT NULL")> _
    Public Property dQuantity() As Decimal
        Get
            Return Me._dQuantity
        End Get
        Set(ByVal value As Decimal)
            If (Me._dQuantity <> value) Then
                Me.SendPropertyChanging()
                Me._dQuantity = value
                Me.SendPropertyChanged("dQuantity")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(25,10) column; zero is stored as given, and no relation to dFreeQty is checked here.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_dFreeEvery", DbType:="Decimal(25,10) NOT NULL")> _
    Public Property dFreeEvery() As Decimal
        Get
            Return Me._dFreeEvery
        End Get
        Set(ByVal value As Decimal)
            If (Me._dFreeEvery <> value) Then
                Me.SendPropertyChanging()
                Me._dFreeEvery = value
                Me.SendPropertyChanged("dFreeEvery")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(25,10) column, set on its own with no check against dFreeEvery or dQuantity.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_dFreeQty", DbType:="Decimal(25,10) NOT NULL")> _
    Public Property dFreeQty() As Decimal
        Get
            Return Me._dFreeQty
        End Get
        Set(ByVal value As Decimal)
            If (Me._dFreeQty <> value) Then
                Me.SendPropertyChanging()
                Me._dFreeQty = value
                Me.SendPropertyChanged("dFreeQty")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable key into the metric table, guarded like FoodGroupID: once tMetric has been loaded
    ''' or assigned, a direct change throws.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MetricID", DbType:="Decimal(18,0)")> _
    Public Property MetricID() As Global.System.Nullable(Of Decimal)
        Get
            Return Me._MetricID
        End Get
        Set(ByVal value As Global.System.Nullable(Of Decimal))
            If (Me._MetricID.Equals(value) = False) Then
                ' Change the metric through the tMetric property once it is set; it rewrites this
                ' key field itself.
                If Me._tMetric.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging()
                Me._MetricID = value
                Me.SendPropertyChanged("MetricID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' A stored bit column, separate from the change tracking the DataContext does through the
    ''' events raised here.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsDirty", DbType:="Bit NOT NULL")> _
    Public Property IsDirty() As Boolean
        Get
            Return Me._IsDirty
        End Get
        Set(ByVal value As Boolean)
            If (Me._IsDirty <> value) Then
                Me.SendPropertyChanging()
                Me._IsDirty = value
                Me.SendPropertyChanged("IsDirty")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsForWeb", DbType:="Bit NOT NULL")> _
    Public Property IsForWeb() As Boolean
        Get
            Return Me._IsForWeb
        End Get
        Set(ByVal value As Boolean)
            If (Me._IsForWeb <> value) Then
                Me.SendPropertyChanging()
                Me._IsForWeb = value
                Me.SendPropertyChanged("IsForWeb")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsAvailable", DbType:="Bit NOT NULL")> _
    Public Property IsAvailable() As Boolean
        Get
            Return Me._IsAvailable
        End Get
        Set(ByVal value As Boolean)
            If (Me._IsAvailable <> value) Then
                Me.SendPropertyChanging()
                Me._IsAvailable = value
                Me.SendPropertyChanged("IsAvailable")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Not-null bit; setting it raises the same pair of events as every other column.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CanChangeMaterials", DbType:="Bit NOT NULL")> _
    Public Property CanChangeMaterials() As Boolean
        Get
            Return Me._CanChangeMaterials
        End Get
        Set(ByVal value As Boolean)
            If (Me._CanChangeMaterials <> value) Then
                Me.SendPropertyChanging()
                Me._CanChangeMaterials = value
                Me.SendPropertyChanged("CanChangeMaterials")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_iFrontPageNo", DbType:="Int NOT NULL")> _
    Public Property iFrontPageNo() As Integer
        Get
            Return Me._iFrontPageNo
        End Get
        Set(ByVal value As Integer)
            If (Me._iFrontPageNo <> value) Then
                Me.SendPropertyChanging()
                Me._iFrontPageNo = value
                Me.SendPropertyChanged("iFrontPageNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(25,10) column; no link to hasQtyAvailability is enforced in this class.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_dAvailableQty", DbType:="Decimal(25,10) NOT NULL")> _
    Public Property dAvailableQty() As Decimal
        Get
            Return Me._dAvailableQty
        End Get
        Set(ByVal value As Decimal)
            If (Me._dAvailableQty <> value) Then
                Me.SendPropertyChanging()
                Me._dAvailableQty = value
                Me.SendPropertyChanged("dAvailableQty")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_hasQtyAvailability", DbType:="Bit NOT NULL")> _
    Public Property hasQtyAvailability() As Boolean
        Get
            Return Me._hasQtyAvailability
        End Get
        Set(ByVal value As Boolean)
            If (Me._hasQtyAvailability <> value) Then
                Me.SendPropertyChanging()
                Me._hasQtyAvailability = value
                Me.SendPropertyChanged("hasQtyAvailability")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_bAllowDiscount", DbType:="Bit NOT NULL")> _
    Public Property bAllowDiscount() As Boolean
        Get
            Return Me._bAllowDiscount
        End Get
        Set(ByVal value As Boolean)
            If (Me._bAllowDiscount <> value) Then
                Me.SendPropertyChanging()
                Me._bAllowDiscount = value
                Me.SendPropertyChanged("bAllowDiscount")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable key into the tax-table table; once tTaxTable has been loaded or assigned, a direct
    ''' change throws.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TaxTableID", DbType:="Decimal(18,0)")> _
    Public Property TaxTableID() As Global.System.Nullable(Of Decimal)
        Get
            Return Me._TaxTableID
        End Get
        Set(ByVal value As Global.System.Nullable(Of Decimal))
            If (Me._TaxTableID.Equals(value) = False) Then
                If Me._tTaxTable.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging()
                Me._TaxTableID = value
                Me.SendPropertyChanged("TaxTableID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable key into the station table, with the same rule: after tStation is loaded or
    ''' assigned, change it only through that property.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_StationID", DbType:="Decimal(18,0)")> _
    Public Property StationID() As Global.System.Nullable(Of Decimal)
        Get
            Return Me._StationID
        End Get
        Set(ByVal value As Global.System.Nullable(Of Decimal))
            If (Me._StationID.Equals(value) = False) Then
                If Me._tStation.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging()
                Me._StationID = value
                Me.SendPropertyChanged("StationID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column; negative values are not rejected here.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_iPrepareMinutes", DbType:="Int NOT NULL")> _
    Public Property iPrepareMinutes() As Integer
        Get
            Return Me._iPrepareMinutes
        End Get
        Set(ByVal value As Integer)
            If (Me._iPrepareMinutes <> value) Then
                Me.SendPropertyChanging()
                Me._iPrepareMinutes = value
                Me.SendPropertyChanged("iPrepareMinutes")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsDishOfDay", DbType:="Bit NOT NULL")> _
    Public Property IsDishOfDay() As Boolean
        Get
            Return Me._IsDishOfDay
        End Get
        Set(ByVal value As Boolean)
            If (Me._IsDishOfDay <> value) Then
                Me.SendPropertyChanging()
                Me._IsDishOfDay = value
                Me.SendPropertyChanged("IsDishOfDay")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Holds the tFoodLine rows whose FoodID equals this ID; for an entity read through a
    ''' DataContext with deferred loading, the set is filled from the database when first used.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tFood_tFoodLine", Storage:="_tFoodLines", ThisKey:="ID", OtherKey:="FoodID")> _
    Public Property tFoodLines() As EntitySet(Of tFoodLine)
        Get
            Return Me._tFoodLines
        End Get
        Set(ByVal value As EntitySet(Of tFoodLine))
            ' Assign does not swap the stored set; it empties it and adds the given items, so the
            ' detach and attach callbacks run for each removed and added item.
            Me._tFoodLines.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Rows of tFoodVariation matched on FoodID; setting the property goes through Assign like the
    ''' other collections.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tFood_tFoodVariation", Storage:="_tFoodVariations", ThisKey:="ID", OtherKey:="FoodID")> _
    Public Property tFoodVariations() As EntitySet(Of tFoodVariation)
        Get
            Return Me._tFoodVariations
        End Get
        Set(ByVal value As EntitySet(Of tFoodVariation))
            Me._tFoodVariations.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tFood_tTopping", Storage:="_tToppings", ThisKey:="ID", OtherKey:="FoodID")> _
    Public Property tToppings() As EntitySet(Of tTopping)
        Get
            Return Me._tToppings
        End Get
        Set(ByVal value As EntitySet(Of tTopping))
            Me._tToppings.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tFood_tFoodPicture", Storage:="_tFoodPictures", ThisKey:="ID", OtherKey:="FoodID")> _
    Public Property tFoodPictures() As EntitySet(Of tFoodPicture)
        Get
            Return Me._tFoodPictures
        End Get
        Set(ByVal value As EntitySet(Of tFoodPicture))
            Me._tFoodPictures.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Rows of tFoodAvailableFreq whose FoodID equals this ID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tFood_tFoodAvailableFreq", Storage:="_tFoodAvailableFreqs", ThisKey:="ID", OtherKey:="FoodID")> _
    Public Property tFoodAvailableFreqs() As EntitySet(Of tFoodAvailableFreq)
        Get
            Return Me._tFoodAvailableFreqs
        End Get
        Set(ByVal value As EntitySet(Of tFoodAvailableFreq))
            Me._tFoodAvailableFreqs.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tFood_tFoodWebLang", Storage:="_tFoodWebLangs", ThisKey:="ID", OtherKey:="FoodID")> _
    Public Property tFoodWebLangs() As EntitySet(Of tFoodWebLang)
        Get
            Return Me._tFoodWebLangs
        End Get
        Set(ByVal value As EntitySet(Of tFoodWebLang))
            Me._tFoodWebLangs.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tFood_tFoodBundle", Storage:="_tFoodBundles", ThisKey:="ID", OtherKey:="FoodID")> _
    Public Property tFoodBundles() As EntitySet(Of tFoodBundle)
        Get
            Return Me._tFoodBundles
        End Get
        Set(ByVal value As EntitySet(Of tFoodBundle))
            Me._tFoodBundles.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Order lines that point at this food through FoodID; compare tOrderLines1, which matches on
    ''' BundleID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tFood_tOrderLine", Storage:="_tOrderLines", ThisKey:="ID", OtherKey:="FoodID")> _
    Public Property tOrderLines() As EntitySet(Of tOrderLine)
        Get
            Return Me._tOrderLines
        End Get
        Set(ByVal value As EntitySet(Of tOrderLine))
            Me._tOrderLines.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Order lines whose BundleID equals this ID, so one food can show up here and in tOrderLines
    ''' for different lines, or for the same line if both of its keys name it.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tFood_tOrderLine1", Storage:="_tOrderLines1", ThisKey:="ID", OtherKey:="BundleID")> _
    Public Property tOrderLines1() As EntitySet(Of tOrderLine)
        Get
            Return Me._tOrderLines1
        End Get
        Set(ByVal value As EntitySet(Of tOrderLine))
            Me._tOrderLines1.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Rows of tFoodDiscount matched on FoodID; the last of the child collections.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tFood_tFoodDiscount", Storage:="_tFoodDiscounts", ThisKey:="ID", OtherKey:="FoodID")> _
    Public Property tFoodDiscounts() As EntitySet(Of tFoodDiscount)
        Get
            Return Me._tFoodDiscounts
        End Get
        Set(ByVal value As EntitySet(Of tFoodDiscount))
            Me._tFoodDiscounts.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Parent group found through FoodGroupID; IsForeignKey marks this side as the one holding the
    ''' key.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tFoodGroup_tFood", Storage:="_tFoodGroup", ThisKey:="FoodGroupID", OtherKey:="ID", IsForeignKey:=True)> _
    Public Property tFoodGroup() As tFoodGroup
        Get
            Return Me._tFoodGroup.Entity
        End Get
        Set(ByVal value As tFoodGroup)
            Dim previousValue As tFoodGroup = Me._tFoodGroup.Entity
            ' Goes ahead when the group really changes, or when the reference was never loaded or
            ' assigned; for example, on a fresh food with FoodGroupID 3, setting Nothing still
            ' runs and clears the key to Nothing.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tFoodGroup.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    ' The reference is cleared before the old group's list is touched, so any call
                    ' that comes back into this setter from that list finds the reference already
                    ' at Nothing, with nothing left to do.
                    Me._tFoodGroup.Entity = Nothing
                    previousValue.tFoods.Remove(Me)
                End If
                ' Set before adding to the new group's list, so any call back into this setter
                ' sees the same group, already assigned, and returns without looping.
                Me._tFoodGroup.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tFoods.Add(Me)
                    ' Writes the field, not FoodGroupID, because that setter would throw now that
                    ' the reference is assigned; a group with ID 7 leaves FoodGroupID at 7.
                    Me._FoodGroupID = value.ID
                Else
                    ' No group means the key becomes Nothing, so on submit the column is written
                    ' as NULL.
                    Me._FoodGroupID = CType(Nothing, Global.System.Nullable(Of Decimal))
                End If
                ' Only the name tFoodGroup is reported; no separate PropertyChanged for
                ' FoodGroupID is raised, even though its field changed.
                Me.SendPropertyChanged("tFoodGroup")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Parent metric found through MetricID; its setter follows the same steps as tFoodGroup.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tMetric_tFood", Storage:="_tMetric", ThisKey:="MetricID", OtherKey:="ID", IsForeignKey:=True)> _
    Public Property tMetric() As tMetric
        Get
            Return Me._tMetric.Entity
        End Get
        Set(ByVal value As tMetric)
            Dim previousValue As tMetric = Me._tMetric.Entity
            ' Runs when the metric changes or the reference was never loaded or assigned, so a
            ' first assignment of Nothing still clears MetricID.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tMetric.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    ' Cleared before the old metric's list is changed, so a call back into this
                    ' setter finds nothing to do.
                    Me._tMetric.Entity = Nothing
                    previousValue.tFoods.Remove(Me)
                End If
                Me._tMetric.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tFoods.Add(Me)
                    ' Writes the field directly, because the MetricID setter would throw once the
                    ' reference is assigned.
                    Me._MetricID = value.ID
                Else
                    Me._MetricID = CType(Nothing, Global.System.Nullable(Of Decimal))
                End If
                Me.SendPropertyChanged("tMetric")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Parent station found through StationID, kept in step with the same steps as the other parent
    ''' setters.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tStation_tFood", Storage:="_tStation", ThisKey:="StationID", OtherKey:="ID", IsForeignKey:=True)> _
    Public Property tStation() As tStation
        Get
            Return Me._tStation.Entity
        End Get
        Set(ByVal value As tStation)
            Dim previousValue As tStation = Me._tStation.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tStation.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' When leaving a station, the reference is emptied first and the food is then
                ' taken out of that station's tFoods.
                If (Not (previousValue) Is Nothing) Then
                    Me._tStation.Entity = Nothing
                    previousValue.tFoods.Remove(Me)
                End If
                Me._tStation.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tFoods.Add(Me)
                    ' Copies the station's current ID; for a station with ID 12, StationID becomes
                    ' 12.
                    Me._StationID = value.ID
                Else
                    Me._StationID = CType(Nothing, Global.System.Nullable(Of Decimal))
                End If
                Me.SendPropertyChanged("tStation")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Parent tax table found through TaxTableID, with the same steps as the other parents.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tTaxTable_tFood", Storage:="_tTaxTable", ThisKey:="TaxTableID", OtherKey:="ID", IsForeignKey:=True)> _
    Public Property tTaxTable() As tTaxTable
        Get
            Return Me._tTaxTable.Entity
        End Get
        Set(ByVal value As tTaxTable)
            Dim previousValue As tTaxTable = Me._tTaxTable.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tTaxTable.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tTaxTable.Entity = Nothing
                    ' The food leaves the old tax table's tFoods only after its own reference is
                    ' cleared.
                    previousValue.tFoods.Remove(Me)
                End If
                Me._tTaxTable.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tFoods.Add(Me)
                    ' Written to the field rather than through TaxTableID, whose setter throws
                    ' while the reference is assigned.
                    Me._TaxTableID = value.ID
                Else
                    Me._TaxTableID = CType(Nothing, Global.System.Nullable(Of Decimal))
                End If
                ' Reports the relation name only, as the other parent setters do.
                Me.SendPropertyChanged("tTaxTable")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Raised before a value changes; a DataContext listens to it to take a snapshot of the
    ''' entity's original values.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Called by every setter and callback just before a change; the check skips raising when
    ''' nobody listens, and the shared empty argument carries no property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Allocates a new argument for each change so the listener gets the exact property name, such
    ''' as "Descr" or "tFoodGroup".
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Run by the tFoodLines set when an item is added, including through Assign; it reports a
    ''' change on this food and points the line's tFood at it.
    ''' </summary>
    Private Sub attach_tFoodLines(ByVal entity As tFoodLine)
        Me.SendPropertyChanging()
        entity.tFood = Me
    End Sub

    ''' <summary>
    ''' Run when a line leaves the set; clearing the line's tFood detaches it from this food.
    ''' </summary>
    Private Sub detach_tFoodLines(ByVal entity As tFoodLine)
        Me.SendPropertyChanging()
        entity.tFood = Nothing
    End Sub

    ''' <summary>
    ''' Run when a variation is added to tFoodVariations; sets its tFood to this food.
    ''' </summary>
    Private Sub attach_tFoodVariations(ByVal entity As tFoodVariation)
        Me.SendPropertyChanging()
        entity.tFood = Me
    End Sub

    Private Sub detach_tFoodVariations(ByVal entity As tFoodVariation)
        Me.SendPropertyChanging()
        entity.tFood = Nothing
    End Sub

    ''' <summary>
    ''' Run when a topping is added to tToppings; sets its tFood to this food.
    ''' </summary>
    Private Sub attach_tToppings(ByVal entity As tTopping)
        Me.SendPropertyChanging()
        entity.tFood = Me
    End Sub

    Private Sub detach_tToppings(ByVal entity As tTopping)
        Me.SendPropertyChanging()
        entity.tFood = Nothing
    End Sub

    ''' <summary>
    ''' Same pattern for pictures: adding one sets its tFood to this food.
    ''' </summary>
    Private Sub attach_tFoodPictures(ByVal entity As tFoodPicture)
        Me.SendPropertyChanging()
        entity.tFood = Me
    End Sub

    Private Sub detach_tFoodPictures(ByVal entity As tFoodPicture)
        Me.SendPropertyChanging()
        entity.tFood = Nothing
    End Sub

    ''' <summary>
    ''' Run when an item joins tFoodAvailableFreqs; sets its tFood reference here.
    ''' </summary>
    Private Sub attach_tFoodAvailableFreqs(ByVal entity As tFoodAvailableFreq)
        Me.SendPropertyChanging()
        entity.tFood = Me
    End Sub

    Private Sub detach_tFoodAvailableFreqs(ByVal entity As tFoodAvailableFreq)
        Me.SendPropertyChanging()
        entity.tFood = Nothing
    End Sub

    ''' <summary>
    ''' Run when an item joins tFoodWebLangs; sets its tFood reference here.
    ''' </summary>
    Private Sub attach_tFoodWebLangs(ByVal entity As tFoodWebLang)
        Me.SendPropertyChanging()
        entity.tFood = Me
    End Sub

    Private Sub detach_tFoodWebLangs(ByVal entity As tFoodWebLang)
        Me.SendPropertyChanging()
        entity.tFood = Nothing
    End Sub

    ''' <summary>
    ''' Run when an item joins tFoodBundles; sets its tFood reference here.
    ''' </summary>
    Private Sub attach_tFoodBundles(ByVal entity As tFoodBundle)
        Me.SendPropertyChanging()
        entity.tFood = Me
    End Sub

    Private Sub detach_tFoodBundles(ByVal entity As tFoodBundle)
        Me.SendPropertyChanging()
        entity.tFood = Nothing
    End Sub

    ''' <summary>
    ''' Run for lines added to tOrderLines, the FoodID relation; sets the line's tFood.
    ''' </summary>
    Private Sub attach_tOrderLines(ByVal entity As tOrderLine)
        Me.SendPropertyChanging()
        entity.tFood = Me
    End Sub

    Private Sub detach_tOrderLines(ByVal entity As tOrderLine)
        Me.SendPropertyChanging()
        entity.tFood = Nothing
    End Sub

    ''' <summary>
    ''' Run for lines added to tOrderLines1, the BundleID relation, so it sets tFood1 and leaves the
    ''' line's tFood untouched.
    ''' </summary>
    Private Sub attach_tOrderLines1(ByVal entity As tOrderLine)
        Me.SendPropertyChanging()
        entity.tFood1 = Me
    End Sub

    ''' <summary>
    ''' Clears only tFood1, so a line removed from this set keeps whatever tFood it had.
    ''' </summary>
    Private Sub detach_tOrderLines1(ByVal entity As tOrderLine)
        Me.SendPropertyChanging()
        entity.tFood1 = Nothing
    End Sub

    ''' <summary>
    ''' Run when a discount is added to tFoodDiscounts; sets its tFood to this food.
    ''' </summary>
    Private Sub attach_tFoodDiscounts(ByVal entity As tFoodDiscount)
        Me.SendPropertyChanging()
        entity.tFood = Me
    End Sub

    ''' <summary>
    ''' Run when a discount leaves the set; its tFood is cleared to Nothing.
    ''' </summary>
    Private Sub detach_tFoodDiscounts(ByVal entity As tFoodDiscount)
        Me.SendPropertyChanging()
        entity.tFood = Nothing
    End Sub
End Class
