' Maps two SQL Server tables, dbo.tOrder and dbo.tTaxTable, to LINQ to SQL entity classes. Each
' column property reads and writes the private field named in its Storage setting. A setter raises
' PropertyChanging before the write and PropertyChanged after it, and skips both when the value
' has not changed, so a DataContext change tracker sees only real edits. One-to-many links are
' EntitySets whose attach and detach callbacks set the child's back-reference. Many-to-one links
' are EntityRefs whose setters move the order between the parents' collections and copy the
' parent's ID into the foreign key field. A foreign key ID property throws once its reference has
' been loaded or assigned, which stops the key and the reference from disagreeing.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Order entity mapped to dbo.tOrder. It carries totals, status codes and timestamps, has three
''' child collections and has four optional parent references.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tOrder")> _
Public Class tOrder
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Backing field for the identity key. The database fills it, and it is read back after insert
    ''' through AutoSync.OnInsert.
    ''' </summary>
    Private _ID As Decimal

    Private _OrderDateNo As Decimal

    Private _OrderNo As Decimal

    ''' <summary>
    ''' Nullable foreign key fields such as this one hold Nothing when no parent row is linked. The
    ''' matching EntityRef setter also writes them directly.
    ''' </summary>
    Private _CustomerContactID As System.Nullable(Of Decimal)

    Private _sComments As String

    ''' <summary>
    ''' The money fields are mapped as Decimal(25,10), so the database keeps up to 10 decimal
    ''' places. Nothing in this class computes one of them from another.
    ''' </summary>
    Private _dTotalExVAT As Decimal

    Private _dVAT As Decimal

    Private _dTotalIncVAT As Decimal

    Private _dFinalTotal As Decimal

    Private _dDiscount As Decimal

    Private _dtTime As System.Nullable(Of Date)

    Private _UserID As System.Nullable(Of Decimal)

    Private _iStatus As Integer

    Private _dtAcceptTime As System.Nullable(Of Date)

    Private _iType As Integer

    Private _IsPaid As Boolean

    ''' <summary>
    ''' Declared Decimal(20,0), wider than the other key columns. No association is mapped on it.
    ''' </summary>
    Private _wID As System.Nullable(Of Decimal)

    Private _dtDeliveredTime As System.Nullable(Of Date)

    Private _OrderTypeID As System.Nullable(Of Decimal)

    Private _TableID As System.Nullable(Of Decimal)

    Private _iOrderMode As Integer

    Private _iGRec As Integer

    ''' <summary>
    ''' Children whose OrderID equals this order's ID. It is created in the constructor with attach
    ''' and detach callbacks.
    ''' </summary>
    Private _tOrderLines As EntitySet(Of tOrderLine)

    Private _tMoneyMoves As EntitySet(Of tMoneyMove)

    ''' <summary>
    ''' A second collection of the same child type, matched on LinkOrderID instead of OrderID. Its
    ''' callbacks set tOrder1 rather than tOrder.
    ''' </summary>
    Private _tMoneyMoves1 As EntitySet(Of tMoneyMove)

    ''' <summary>
    ''' Single-parent references. While one is loaded or assigned, the matching ID property refuses
    ''' changes.
    ''' </summary>
    Private _tTable As EntityRef(Of tTable)

    Private _tUser As EntityRef(Of tUser)

    Private _tOrderType As EntityRef(Of tOrderType)

    Private _tCustomerContact As EntityRef(Of tCustomerContact)

    ''' <summary>
    ''' Creates the collections with their callbacks and the empty parent references. Without the
    ''' callbacks, adding a child to a collection would not set the child's reference back to this
    ''' order.
    ''' </summary>
    Sub New()
        MyBase.New()
        Me._tOrderLines = New EntitySet(Of tOrderLine)(AddressOf Me.attach_tOrderLines, AddressOf Me.detach_tOrderLines)
        Me._tMoneyMoves = New EntitySet(Of tMoneyMove)(AddressOf Me.attach_tMoneyMoves, AddressOf Me.detach_tMoneyMoves)
        Me._tMoneyMoves1 = New EntitySet(Of tMoneyMove)(AddressOf Me.attach_tMoneyMoves1, AddressOf Me.detach_tMoneyMoves1)
        Me._tTable = New EntityRef(Of tTable)()
        Me._tUser = New EntityRef(Of tUser)()
        Me._tOrderType = New EntityRef(Of tOrderType)()
        Me._tCustomerContact = New EntityRef(Of tCustomerContact)()
    End Sub

    ''' <summary>
    ''' Because IsDbGenerated is set, the database supplies this value on insert. A value set here
    ''' beforehand is not sent as the key.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Decimal(18,0) NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)> _
    Public Property ID() As Decimal
        Get
            Return Me._ID
        End Get
        Set
            ' Only a differing value raises events and writes the field. Assigning the current
            ' value again leaves the entity unmarked and sends no notification.
            If ((Me._ID = value)  _
                        = false) Then
                ' Raised before the field changes, so a listener such as the change tracker can
                ' capture the old value first.
                Me.SendPropertyChanging
                Me._ID = value
                Me.SendPropertyChanged("ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OrderDateNo", DbType:="Decimal(18,0) NOT NULL")> _
    Public Property OrderDateNo() As Decimal
        Get
            Return Me._OrderDateNo
        End Get
        Set
            If ((Me._OrderDateNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._OrderDateNo = value
                Me.SendPropertyChanged("OrderDateNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OrderNo", DbType:="Decimal(18,0) NOT NULL")> _
    Public Property OrderNo() As Decimal
        Get
            Return Me._OrderNo
        End Get
        Set
            If ((Me._OrderNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._OrderNo = value
                Me.SendPropertyChanged("OrderNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_CustomerContactID", DbType:="Decimal(18,0)")> _
    Public Property CustomerContactID() As System.Nullable(Of Decimal)
        Get
            Return Me._CustomerContactID
        End Get
        Set
            ' Nullable Equals treats two Nothing values as equal and Nothing versus 5 as
            ' different. Changing from Nothing to 5 therefore goes through the check below.
            If (Me._CustomerContactID.Equals(value) = false) Then
                ' If tCustomerContact was already loaded or set, a new key would contradict that
                ' reference, so the setter throws instead. Change the reference property to relink
                ' the order.
                If Me._tCustomerContact.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._CustomerContactID = value
                Me.SendPropertyChanged("CustomerContactID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_sComments", DbType:="NVarChar(200)")> _
    Public Property sComments() As String
        Get
            Return Me._sComments
        End Get
        Set
            ' The shared String.Equals accepts Nothing on either side. Nothing matches Nothing,
            ' but Nothing and an empty string count as different and raise events.
            If (String.Equals(Me._sComments, value) = false) Then
                Me.SendPropertyChanging
                Me._sComments = value
                Me.SendPropertyChanged("sComments")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_dTotalExVAT", DbType:="Decimal(25,10) NOT NULL")> _
    Public Property dTotalExVAT() As Decimal
        Get
            Return Me._dTotalExVAT
        End Get
        Set
            If ((Me._dTotalExVAT = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._dTotalExVAT = value
                Me.SendPropertyChanged("dTotalExVAT")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_dVAT", DbType:="Decimal(25,10) NOT NULL")> _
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_dTotalIncVAT", DbType:="Decimal(25,10) NOT NULL")> _
    Public Property dTotalIncVAT() As Decimal
        Get
            Return Me._dTotalIncVAT
        End Get
        Set
            If ((Me._dTotalIncVAT = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._dTotalIncVAT = value
                Me.SendPropertyChanged("dTotalIncVAT")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_dFinalTotal", DbType:="Decimal(25,10) NOT NULL")> _
    Public Property dFinalTotal() As Decimal
        Get
            Return Me._dFinalTotal
        End Get
        Set
            If ((Me._dFinalTotal = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._dFinalTotal = value
                Me.SendPropertyChanged("dFinalTotal")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_dDiscount", DbType:="Decimal(25,10) NOT NULL")> _
    Public Property dDiscount() As Decimal
        Get
            Return Me._dDiscount
        End Get
        Set
            If ((Me._dDiscount = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._dDiscount = value
                Me.SendPropertyChanged("dDiscount")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_dtTime", DbType:="DateTime")> _
    Public Property dtTime() As System.Nullable(Of Date)
        Get
            Return Me._dtTime
        End Get
        Set
            If (Me._dtTime.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._dtTime = value
                Me.SendPropertyChanged("dtTime")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UserID", DbType:="Decimal(18,0)")> _
    Public Property UserID() As System.Nullable(Of Decimal)
        Get
            Return Me._UserID
        End Get
        Set
            If (Me._UserID.Equals(value) = false) Then
                ' Same guard as CustomerContactID, tied to the tUser reference.
                If Me._tUser.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._UserID = value
                Me.SendPropertyChanged("UserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_iStatus", DbType:="Int NOT NULL")> _
    Public Property iStatus() As Integer
        Get
            Return Me._iStatus
        End Get
        Set
            If ((Me._iStatus = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._iStatus = value
                Me.SendPropertyChanged("iStatus")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_dtAcceptTime", DbType:="DateTime")> _
    Public Property dtAcceptTime() As System.Nullable(Of Date)
        Get
            Return Me._dtAcceptTime
        End Get
        Set
            If (Me._dtAcceptTime.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._dtAcceptTime = value
                Me.SendPropertyChanged("dtAcceptTime")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_iType", DbType:="Int NOT NULL")> _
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsPaid", DbType:="Bit NOT NULL")> _
    Public Property IsPaid() As Boolean
        Get
            Return Me._IsPaid
        End Get
        Set
            If ((Me._IsPaid = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._IsPaid = value
                Me.SendPropertyChanged("IsPaid")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Plain nullable column with no reference to guard, so it can be changed freely.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_wID", DbType:="Decimal(20,0)")> _
    Public Property wID() As System.Nullable(Of Decimal)
        Get
            Return Me._wID
        End Get
        Set
            If (Me._wID.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._wID = value
                Me.SendPropertyChanged("wID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_dtDeliveredTime", DbType:="DateTime")> _
    Public Property dtDeliveredTime() As System.Nullable(Of Date)
        Get
            Return Me._dtDeliveredTime
        End Get
        Set
            If (Me._dtDeliveredTime.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._dtDeliveredTime = value
                Me.SendPropertyChanged("dtDeliveredTime")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OrderTypeID", DbType:="Decimal(18,0)")> _
    Public Property OrderTypeID() As System.Nullable(Of Decimal)
        Get
            Return Me._OrderTypeID
        End Get
        Set
            If (Me._OrderTypeID.Equals(value) = false) Then
                ' Same guard as CustomerContactID, tied to the tOrderType reference.
                If Me._tOrderType.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._OrderTypeID = value
                Me.SendPropertyChanged("OrderTypeID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TableID", DbType:="Decimal(18,0)")> _
    Public Property TableID() As System.Nullable(Of Decimal)
        Get
            Return Me._TableID
        End Get
        Set
            If (Me._TableID.Equals(value) = false) Then
                ' Same guard as CustomerContactID, tied to the tTable reference.
                If Me._tTable.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._TableID = value
                Me.SendPropertyChanged("TableID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_iOrderMode", DbType:="Int NOT NULL")> _
    Public Property iOrderMode() As Integer
        Get
            Return Me._iOrderMode
        End Get
        Set
            If ((Me._iOrderMode = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._iOrderMode = value
                Me.SendPropertyChanged("iOrderMode")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_iGRec", DbType:="Int NOT NULL")> _
    Public Property iGRec() As Integer
        Get
            Return Me._iGRec
        End Get
        Set
            If ((Me._iGRec = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._iGRec = value
                Me.SendPropertyChanged("iGRec")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter uses Assign rather than replacing the field. The same EntitySet instance is kept,
    ''' so the callbacks wired in the constructor still apply to the new contents.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tOrder_tOrderLine", Storage:="_tOrderLines", ThisKey:="ID", OtherKey:="OrderID")> _
    Public Property tOrderLines() As EntitySet(Of tOrderLine)
        Get
            Return Me._tOrderLines
        End Get
        Set
            Me._tOrderLines.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tOrder_tMoneyMove", Storage:="_tMoneyMoves", ThisKey:="ID", OtherKey:="OrderID")> _
    Public Property tMoneyMoves() As EntitySet(Of tMoneyMove)
        Get
            Return Me._tMoneyMoves
        End Get
        Set
            Me._tMoneyMoves.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Money moves that point at this order through LinkOrderID. This is a separate relation from
    ''' tMoneyMoves on the same child type.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tOrder_tMoneyMove1", Storage:="_tMoneyMoves1", ThisKey:="ID", OtherKey:="LinkOrderID")> _
    Public Property tMoneyMoves1() As EntitySet(Of tMoneyMove)
        Get
            Return Me._tMoneyMoves1
        End Get
        Set
            Me._tMoneyMoves1.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Parent reference that keeps TableID and the parent's tOrders collection in step. Example:
    ''' moving an order from table ID 3 to table ID 7 removes it from the first table's tOrders and
    ''' adds it to the second's. _TableID goes from 3 to 7, and events report "tTable" rather than
    ''' "TableID".
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tTable_tOrder", Storage:="_tTable", ThisKey:="TableID", OtherKey:="ID", IsForeignKey:=true)> _
    Public Property tTable() As tTable
        Get
            Return Me._tTable.Entity
        End Get
        Set
            Dim previousValue As tTable = Me._tTable.Entity
            ' The setter also runs when the value is equal but nothing is loaded yet. Assigning
            ' Nothing first therefore still marks the reference as assigned.
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tTable.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    ' The reference is cleared before the removal. If the removal calls back into
                    ' this setter with Nothing, the check above finds no change and returns
                    ' instead of recursing.
                    Me._tTable.Entity = Nothing
                    previousValue.tOrders.Remove(Me)
                End If
                Me._tTable.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tOrders.Add(Me)
                    ' The key is written to the field directly. The TableID setter would throw
                    ' here because the reference now has a value.
                    Me._TableID = value.ID
                Else
                    ' A Nothing parent leaves the foreign key as Nothing, so the order is
                    ' unlinked.
                    Me._TableID = CType(Nothing,Nullable(Of Decimal))
                End If
                Me.SendPropertyChanged("tTable")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same steps as tTable, keeping UserID and the user's tOrders collection in step.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tUser_tOrder", Storage:="_tUser", ThisKey:="UserID", OtherKey:="ID", IsForeignKey:=true)> _
    Public Property tUser() As tUser
        Get
            Return Me._tUser.Entity
        End Get
        Set
            Dim previousValue As tUser = Me._tUser.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tUser.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tUser.Entity = Nothing
                    previousValue.tOrders.Remove(Me)
                End If
                Me._tUser.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tOrders.Add(Me)
                    Me._UserID = value.ID
                Else
                    Me._UserID = CType(Nothing,Nullable(Of Decimal))
                End If
                Me.SendPropertyChanged("tUser")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same steps as tTable, keeping OrderTypeID and the order type's tOrders collection in step.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tOrderType_tOrder", Storage:="_tOrderType", ThisKey:="OrderTypeID", OtherKey:="ID", IsForeignKey:=true)> _
    Public Property tOrderType() As tOrderType
        Get
            Return Me._tOrderType.Entity
        End Get
        Set
            Dim previousValue As tOrderType = Me._tOrderType.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tOrderType.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tOrderType.Entity = Nothing
                    previousValue.tOrders.Remove(Me)
                End If
                Me._tOrderType.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tOrders.Add(Me)
                    Me._OrderTypeID = value.ID
                Else
                    Me._OrderTypeID = CType(Nothing,Nullable(Of Decimal))
                End If
                Me.SendPropertyChanged("tOrderType")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same steps as tTable, keeping CustomerContactID and the contact's tOrders collection in
    ''' step.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tCustomerContact_tOrder", Storage:="_tCustomerContact", ThisKey:="CustomerContactID", OtherKey:="ID", IsForeignKey:=true)> _
    Public Property tCustomerContact() As tCustomerContact
        Get
            Return Me._tCustomerContact.Entity
        End Get
        Set
            Dim previousValue As tCustomerContact = Me._tCustomerContact.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tCustomerContact.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tCustomerContact.Entity = Nothing
                    previousValue.tOrders.Remove(Me)
                End If
                Me._tCustomerContact.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tOrders.Add(Me)
                    Me._CustomerContactID = value.ID
                Else
                    Me._CustomerContactID = CType(Nothing,Nullable(Of Decimal))
                End If
                Me.SendPropertyChanged("tCustomerContact")
            End If
        End Set
    End Property

    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' One shared argument object with an empty property name is reused for every changing event.
    ''' PropertyChanging listeners therefore cannot tell which property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Raises the event only when at least one handler is attached. Being Overridable, a subclass
    ''' can change how changes are announced.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing) _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the changing event, each call creates new arguments carrying the property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing) _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Called by the EntitySet when a line is added. Raising changing first reports this order as
    ''' modified, and setting the line's reference updates its OrderID through that setter.
    ''' </summary>
    Private Sub attach_tOrderLines(ByVal entity As tOrderLine)
        Me.SendPropertyChanging
        entity.tOrder = Me
    End Sub

    ''' <summary>
    ''' Called when a line is removed. It clears the line's reference, which also clears the line's
    ''' link to this order.
    ''' </summary>
    Private Sub detach_tOrderLines(ByVal entity As tOrderLine)
        Me.SendPropertyChanging
        entity.tOrder = Nothing
    End Sub

    Private Sub attach_tMoneyMoves(ByVal entity As tMoneyMove)
        Me.SendPropertyChanging
        entity.tOrder = Me
    End Sub

    Private Sub detach_tMoneyMoves(ByVal entity As tMoneyMove)
        Me.SendPropertyChanging
        entity.tOrder = Nothing
    End Sub

    ''' <summary>
    ''' Callbacks for the LinkOrderID collection set tOrder1, the child's second reference to an
    ''' order.
    ''' </summary>
    Private Sub attach_tMoneyMoves1(ByVal entity As tMoneyMove)
        Me.SendPropertyChanging
        entity.tOrder1 = Me
    End Sub

    Private Sub detach_tMoneyMoves1(ByVal entity As tMoneyMove)
        Me.SendPropertyChanging
        entity.tOrder1 = Nothing
    End Sub
End Class

''' <summary>
''' Tax table entity mapped to dbo.tTaxTable. Its rows group detail rows and food items through
''' TaxTableID.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tTaxTable")> _
Public Class tTaxTable
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private _ID As Decimal

    Private _Descr As String

    Private _IsDeleted As Boolean

    Private _IsDirty As Boolean

    ''' <summary>
    ''' The column is declared NOT NULL and up to 10 characters. The setter itself accepts any
    ''' string, including Nothing.
    ''' </summary>
    Private _sRegisterMachineVATNo As String

    Private _tTaxTableDetails As EntitySet(Of tTaxTableDetail)

    Private _tFoods As EntitySet(Of tFood)

    ''' <summary>
    ''' Wires both child collections to their callbacks, so adding a detail or food item sets its
    ''' tTaxTable reference.
    ''' </summary>
    Sub New()
        MyBase.New()
        Me._tTaxTableDetails = New EntitySet(Of tTaxTableDetail)(AddressOf Me.attach_tTaxTableDetails, AddressOf Me.detach_tTaxTableDetails)
        Me._tFoods = New EntitySet(Of tFood)(AddressOf Me.attach_tFoods, AddressOf Me.detach_tFoods)
    End Sub

    ''' <summary>
    ''' Identity key generated by the database and read back on insert, as for tOrder.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Decimal(18,0) NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)> _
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Descr", DbType:="NVarChar(100)")> _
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsDeleted", DbType:="Bit NOT NULL")> _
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_IsDirty", DbType:="Bit NOT NULL")> _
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_sRegisterMachineVATNo", DbType:="NVarChar(10) NOT NULL", CanBeNull:=false)> _
    Public Property sRegisterMachineVATNo() As String
        Get
            Return Me._sRegisterMachineVATNo
        End Get
        Set
            If (String.Equals(Me._sRegisterMachineVATNo, value) = false) Then
                Me.SendPropertyChanging
                Me._sRegisterMachineVATNo = value
                Me.SendPropertyChanged("sRegisterMachineVATNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Detail rows whose TaxTableID equals this ID. Assign keeps the same EntitySet so its
    ''' callbacks stay in force.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tTaxTable_tTaxTableDetail", Storage:="_tTaxTableDetails", ThisKey:="ID", OtherKey:="TaxTableID")> _
    Public Property tTaxTableDetails() As EntitySet(Of tTaxTableDetail)
        Get
            Return Me._tTaxTableDetails
        End Get
        Set
            Me._tTaxTableDetails.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Food items linked through their own TaxTableID column, using the same Assign pattern as the
    ''' details.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tTaxTable_tFood", Storage:="_tFoods", ThisKey:="ID", OtherKey:="TaxTableID")> _
    Public Property tFoods() As EntitySet(Of tFood)
        Get
            Return Me._tFoods
        End Get
        Set
            Me._tFoods.Assign(value)
        End Set
    End Property

    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Shared empty-name changing arguments, reused as in tOrder.
    ''' </summary>
    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)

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

    ''' <summary>
    ''' Called when a detail is added. It reports this tax table as changing and points the detail
    ''' at it.
    ''' </summary>
    Private Sub attach_tTaxTableDetails(ByVal entity As tTaxTableDetail)
        Me.SendPropertyChanging
        entity.tTaxTable = Me
    End Sub

    ''' <summary>
    ''' Called when a detail is removed. It clears the detail's tax table reference.
    ''' </summary>
    Private Sub detach_tTaxTableDetails(ByVal entity As tTaxTableDetail)
        Me.SendPropertyChanging
        entity.tTaxTable = Nothing
    End Sub

    ''' <summary>
    ''' Called when a food item is added or removed, setting or clearing its tTaxTable reference in
    ''' the same way as the detail callbacks.
    ''' </summary>
    Private Sub attach_tFoods(ByVal entity As tFood)
        Me.SendPropertyChanging
        entity.tTaxTable = Me
    End Sub

    Private Sub detach_tFoods(ByVal entity As tFood)
        Me.SendPropertyChanging
        entity.tTaxTable = Nothing
    End Sub
End Class
