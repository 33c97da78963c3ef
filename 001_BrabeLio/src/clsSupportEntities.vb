' Maps three database tables to LINQ to SQL entity classes. Each class holds one private field per
' column and exposes it through a property whose ColumnAttribute gives the DataContext the storage
' field, SQL type and key settings. Every setter follows the same order: compare with the current
' value, raise PropertyChanging, store the value, then raise PropertyChanged with the property
' name. A change tracker can therefore snapshot the entity before the first write and ignore
' assignments of equal values. Two of the classes also hold an EntityRef to a parent entity, and
' their setters keep the key field, the reference and the parent's child collection in step.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tWebFooterItem")>  _
Partial Public Class tWebFooterItem
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    
    ''' <summary>
    ''' One shared args instance with an empty property name is reused for every PropertyChanging
    ''' event, so raising it allocates nothing, but listeners cannot tell from these args which
    ''' property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _ID As Decimal
    
    Private _sTitle As String
    
    Private _iType As Integer
    
    Private _iColumn As Integer
    
    Private _iRow As Integer
    
    Private _iHeight As Integer
    
    Private _sData As System.Data.Linq.Binary
    
    ''' <summary>
    ''' IsDirty and IsDeleted are mapped to Bit columns like any other field, so they are saved with
    ''' the row rather than kept only as in-memory state.
    ''' </summary>
    Private _IsDirty As Boolean
    
    Private _IsDeleted As Boolean
    
#Region "Extensibility Method Definitions"
    Partial Private Sub OnCreated()
    End Sub
    
#End Region
    
    ''' <summary>
    ''' OnCreated is a partial method; if no other part of this partial class implements it, the
    ''' call is removed and construction does nothing beyond the base call.
    ''' </summary>
    Public Sub New()
        MyBase.New
        
        OnCreated
    End Sub
    
    ''' <summary>
    ''' AutoSync.OnInsert together with IsDbGenerated makes the DataContext read the identity value
    ''' back after an insert, so ID stays at its default of zero on a new entity until changes are
    ''' submitted.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Decimal(18,0) NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
    Public Property ID() As Decimal
        Get
            Return Me._ID
        End Get
        Set
            ' The equality test skips both events when the same value is assigned again, so
            ' writing 5 over 5 leaves the entity unchanged in the eyes of any tracker.
            If ((Me._ID = value)  _
                        = false) Then
                ' PropertyChanging must fire before the field write so a listener can copy the
                ' original values while they are still in place.
                Me.SendPropertyChanging
                Me._ID = value
                Me.SendPropertyChanged("ID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_sTitle", DbType:="NVarChar(200)")>  _
    Public Property sTitle() As String
        Get
            Return Me._sTitle
        End Get
        Set
            ' The two-argument String.Equals compares ordinally and treats two Nothing values as
            ' equal, so Nothing over Nothing raises no events, while Nothing over an empty string
            ' does.
            If (String.Equals(Me._sTitle, value) = false) Then
                Me.SendPropertyChanging
                Me._sTitle = value
                Me.SendPropertyChanged("sTitle")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_iType", DbType:="Int NOT NULL")>  _
    Public Property iType() As Integer
        Get
            Return Me._iType
        End Get
        Set
            If ((Me._iType = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._iType = value
                Me.SendPropertyChanged("iType")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_iColumn", DbType:="Int NOT NULL")>  _
    Public Property iColumn() As Integer
        Get
            Return Me._iColumn
        End Get
        Set
            If ((Me._iColumn = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._iColumn = value
                Me.SendPropertyChanged("iColumn")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_iRow", DbType:="Int NOT NULL")>  _
    Public Property iRow() As Integer
        Get
            Return Me._iRow
        End Get
        Set
            If ((Me._iRow = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._iRow = value
                Me.SendPropertyChanged("iRow")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_iHeight", DbType:="Int NOT NULL")>  _
    Public Property iHeight() As Integer
        Get
            Return Me._iHeight
        End Get
        Set
            If ((Me._iHeight = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._iHeight = value
                Me.SendPropertyChanged("iHeight")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' UpdateCheck.Never keeps this column out of the concurrency check on update, which an Image
    ''' column needs because SQL cannot compare such values with an equals test.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_sData", DbType:="Image NOT NULL", CanBeNull:=false, UpdateCheck:=UpdateCheck.Never)>  _
    Public Property sData() As System.Data.Linq.Binary
        Get
            Return Me._sData
        End Get
        Set
            ' Object.Equals copes with Nothing on either side and defers to Binary's value
            ' equality, so assigning a new Binary with the same bytes raises no events.
            If (Object.Equals(Me._sData, value) = false) Then
                Me.SendPropertyChanging
                Me._sData = value
                Me.SendPropertyChanged("sData")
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
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' PropertyChangingEvent is the hidden delegate field VB declares for the PropertyChanging
    ''' event; checking it for Nothing means no handler call is made when nobody listens.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    ''' <summary>
    ''' Unlike the changing notification, this one builds fresh args carrying the property name, so
    ''' PropertyChanged listeners learn exactly which property changed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tFoodAvailableFreq")>  _
Partial Public Class tFoodAvailableFreq
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _ID As Decimal
    
    Private _FoodID As System.Nullable(Of Decimal)
    
    Private _iType As Integer
    
    Private _iFactor As Integer
    
    Private _dQty As Decimal
    
    Private _dtDate As System.Nullable(Of Date)
    
    Private _bActive As Boolean
    
    ''' <summary>
    ''' The EntityRef holds the parent object while _FoodID holds its key value; the setters below
    ''' keep the two in agreement.
    ''' </summary>
    Private _tFood As EntityRef(Of tFood)
    
#Region "Extensibility Method Definitions"
    Partial Private Sub OnCreated()
    End Sub
    
#End Region
    
    Public Sub New()
        MyBase.New
        ' The EntityRef is created before OnCreated runs, so any partial implementation of
        ' OnCreated can already read or assign tFood.
        Me._tFood = New EntityRef(Of tFood)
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
    
    ''' <summary>
    ''' The key is nullable because the column allows NULL, and Nothing means the row has no parent.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FoodID", DbType:="Decimal(18,0)")>  _
    Public Property FoodID() As System.Nullable(Of Decimal)
        Get
            Return Me._FoodID
        End Get
        Set
            ' Nullable Equals treats two empty values as equal, so assigning Nothing over Nothing
            ' is a no-op.
            If (Me._FoodID.Equals(value) = false) Then
                ' Once the parent reference has been loaded or assigned, the key may only change
                ' through the tFood property, because a direct write would let key and reference
                ' disagree; on an entity whose reference was never touched, setting FoodID
                ' directly is still allowed.
                If Me._tFood.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._FoodID = value
                Me.SendPropertyChanged("FoodID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_iType", DbType:="Int NOT NULL")>  _
    Public Property iType() As Integer
        Get
            Return Me._iType
        End Get
        Set
            If ((Me._iType = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._iType = value
                Me.SendPropertyChanged("iType")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_iFactor", DbType:="Int NOT NULL")>  _
    Public Property iFactor() As Integer
        Get
            Return Me._iFactor
        End Get
        Set
            If ((Me._iFactor = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._iFactor = value
                Me.SendPropertyChanged("iFactor")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Decimal(25,10) keeps ten digits after the point and fifteen before it in the database
    ''' column.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_dQty", DbType:="Decimal(25,10) NOT NULL")>  _
    Public Property dQty() As Decimal
        Get
            Return Me._dQty
        End Get
        Set
            If ((Me._dQty = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._dQty = value
                Me.SendPropertyChanged("dQty")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_dtDate", DbType:="DateTime")>  _
    Public Property dtDate() As System.Nullable(Of Date)
        Get
            Return Me._dtDate
        End Get
        Set
            If (Me._dtDate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._dtDate = value
                Me.SendPropertyChanged("dtDate")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_bActive", DbType:="Bit NOT NULL")>  _
    Public Property bActive() As Boolean
        Get
            Return Me._bActive
        End Get
        Set
            If ((Me._bActive = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._bActive = value
                Me.SendPropertyChanged("bActive")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' ThisKey names the local FoodID column matched against the parent's ID, and IsForeignKey
    ''' marks this class as the side that stores the key.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tFood_tFoodAvailableFreq", Storage:="_tFood", ThisKey:="FoodID", OtherKey:="ID", IsForeignKey:=true)>  _
    Public Property tFood() As tFood
        Get
            Return Me._tFood.Entity
        End Get
        Set
            Dim previousValue As tFood = Me._tFood.Entity
            ' The body also runs when the reference was never loaded or assigned, even if value
            ' equals the current Nothing, so assigning Nothing to a fresh entity still marks the
            ' reference as assigned and clears FoodID.
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tFood.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If ((previousValue Is Nothing)  _
                            = false) Then
                    ' The reference is cleared before this entity is removed from the old parent's
                    ' collection, so if that removal leads back into this setter with Nothing, the
                    ' check above finds equal values and the call ends instead of recursing.
                    Me._tFood.Entity = Nothing
                    previousValue.tFoodAvailableFreqs.Remove(Me)
                End If
                ' Adding to the new parent's collection and copying its key keep both sides of the
                ' link consistent without a separate save of the parent.
                Me._tFood.Entity = value
                If ((value Is Nothing)  _
                            = false) Then
                    value.tFoodAvailableFreqs.Add(Me)
                    ' The key field is written directly rather than through FoodID, which would
                    ' now throw because the reference is assigned; for example, assigning a parent
                    ' whose ID is 12 leaves FoodID at 12 with no FoodID change event.
                    Me._FoodID = value.ID
                Else
                    ' Clearing the parent also clears the key, so the row is saved with a NULL
                    ' FoodID.
                    Me._FoodID = CType(Nothing, System.Nullable(Of Decimal))
                End If
                ' Only a tFood notification is raised here; listeners watching FoodID get no event
                ' for the key change made above.
                Me.SendPropertyChanged("tFood")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tFoodGroupWebLang")>  _
Partial Public Class tFoodGroupWebLang
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    
    ''' <summary>
    ''' As in the other classes, this shared instance carries no property name and is reused for
    ''' every PropertyChanging event.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _ID As Decimal
    
    Private _FoodGroupID As System.Nullable(Of Decimal)
    
    ''' <summary>
    ''' VarChar(4) limits the stored code to four non-Unicode characters, and the property setter
    ''' itself does not check the length.
    ''' </summary>
    Private _LangCode As String
    
    Private _Descr As String
    
    Private _IsDirty As Boolean
    
    Private _tFoodGroup As EntityRef(Of tFoodGroup)
    
#Region "Extensibility Method Definitions"
    Partial Private Sub OnCreated()
    End Sub
    
#End Region
    
    Public Sub New()
        MyBase.New
        ' The EntityRef must exist before the tFoodGroup property or the FoodGroupID guard reads
        ' it, so it is created here in the constructor.
        Me._tFoodGroup = New EntityRef(Of tFoodGroup)
        OnCreated
    End Sub
    
    ''' <summary>
    ''' Like the other identity keys, this ID is filled in by the database on insert and read back
    ''' through AutoSync.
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_FoodGroupID", DbType:="Decimal(18,0)")>  _
    Public Property FoodGroupID() As System.Nullable(Of Decimal)
        Get
            Return Me._FoodGroupID
        End Get
        Set
            ' Two empty values compare equal here, so assigning Nothing to an entity without a
            ' group raises nothing and skips the guard below.
            If (Me._FoodGroupID.Equals(value) = false) Then
                ' The same rule as for FoodID applies: after the group reference is loaded or
                ' assigned, the key can only be changed through tFoodGroup, and a direct write
                ' throws.
                If Me._tFoodGroup.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._FoodGroupID = value
                Me.SendPropertyChanged("FoodGroupID")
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
    
    ''' <summary>
    ''' NVarChar(200) stores Unicode text of up to 200 characters, and a longer string is only
    ''' rejected by the database when changes are submitted.
    ''' </summary>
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
    
    ''' <summary>
    ''' FoodGroupID on this class is matched against the parent's ID, and this class stores the
    ''' foreign key.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tFoodGroup_tFoodGroupWebLang", Storage:="_tFoodGroup", ThisKey:="FoodGroupID", OtherKey:="ID", IsForeignKey:=true)>  _
    Public Property tFoodGroup() As tFoodGroup
        Get
            Return Me._tFoodGroup.Entity
        End Get
        Set
            Dim previousValue As tFoodGroup = Me._tFoodGroup.Entity
            ' As with tFood, the body still runs for a never-assigned reference, so setting
            ' Nothing on a new entity marks it assigned and leaves FoodGroupID as Nothing.
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tFoodGroup.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If ((previousValue Is Nothing)  _
                            = false) Then
                    ' Clearing the entity before removing this object from the old parent's
                    ' collection lets any call back into this setter see equal values and return
                    ' at once.
                    Me._tFoodGroup.Entity = Nothing
                    previousValue.tFoodGroupWebLangs.Remove(Me)
                End If
                Me._tFoodGroup.Entity = value
                If ((value Is Nothing)  _
                            = false) Then
                    ' Both links are updated here: this object joins the new parent's collection
                    ' and copies the parent's current ID, which is still zero if that parent has
                    ' not been inserted yet.
                    value.tFoodGroupWebLangs.Add(Me)
                    Me._FoodGroupID = value.ID
                Else
                    ' Removing the group also sets the stored key to Nothing, so the row is saved
                    ' with a NULL group key.
                    Me._FoodGroupID = CType(Nothing, System.Nullable(Of Decimal))
                End If
                ' As before, only the reference notification is sent, and the key change made
                ' above goes unannounced.
                Me.SendPropertyChanged("tFoodGroup")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Same check as in the other classes: no handler is called when nobody is subscribed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    ''' <summary>
    ''' Each call creates new args carrying the changed property's name, so it costs one allocation
    ''' per change while someone is listening.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
