' Maps two SQL Server tables, tMoneyMoveDetail and tPersonSupplier, to LINQ to SQL entity classes
' whose column and association attributes tell the DataContext how to load and save each row.
' Every property setter compares the new value with the stored one and only on a real change
' raises PropertyChanging, writes the field and raises PropertyChanged, which is how change
' tracking learns what to update. Foreign-key columns and their EntityRef navigation properties
' share one value, so the setters keep the two in step. The child's EntityRef setters and the
' parent's EntitySet attach/detach callbacks keep both directions of each relationship consistent.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Collections.Generic
Imports System.ComponentModel




<Table(Name:="dbo.tMoneyMoveDetail")>  _
Public Class tMoneyMoveDetail
Implements INotifyPropertyChanging, INotifyPropertyChanged

''' <summary>
''' Shared and reused for every PropertyChanging notification; the empty property name means the
''' event never says which member is about to change.
''' </summary>
Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

Private _ID As Decimal

Private _MoneyMoveID As System.Nullable(Of Decimal)

Private _iType As Integer

Private _dAmount As System.Nullable(Of Decimal)

Private _dChange As System.Nullable(Of Decimal)

Private _sCreditCardNo As String

Private _GiftCardID As System.Nullable(Of Decimal)

Private _dFactor As Decimal

''' <summary>
''' Holds the related gift card; once it is loaded or assigned, GiftCardID can only be changed
''' through the tGiftCard property.
''' </summary>
Private _tGiftCard As EntityRef(Of tGiftCard)

Private _tMoneyMove As EntityRef(Of tMoneyMove)

Public Sub New()
MyBase.New
Me._tGiftCard = New EntityRef(Of tGiftCard)()
Me._tMoneyMove = New EntityRef(Of tMoneyMove)()
End Sub

    ''' <summary>
    ''' The database assigns the identity on insert, and AutoSync.OnInsert copies it back into _ID
    ''' after SubmitChanges, so a new entity reads 0 until then.
    ''' </summary>
    <Column(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Decimal(18,0) NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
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

    <Column(Storage:="_MoneyMoveID", DbType:="Decimal(18,0)")>  _
Public Property MoneyMoveID() As System.Nullable(Of Decimal)
Get
Return Me._MoneyMoveID
End Get
Set
' Nullable Equals treats two empty values as equal, so setting Nothing over Nothing raises no
' events.
If (Me._MoneyMoveID.Equals(value) = false) Then
	' After the tMoneyMove reference has been loaded or set, a direct key change would contradict
	' it, so the key must go through the tMoneyMove property instead.
	If Me._tMoneyMove.HasLoadedOrAssignedValue Then
		Throw New ForeignKeyReferenceAlreadyHasValueException()
	End If
	Me.SendPropertyChanging
	Me._MoneyMoveID = value
	Me.SendPropertyChanged("MoneyMoveID")
End If
End Set
End Property

    <Column(Storage:="_iType", DbType:="Int NOT NULL")>  _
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

    <Column(Storage:="_dAmount", DbType:="Decimal(25,10)")>  _
Public Property dAmount() As System.Nullable(Of Decimal)
Get
Return Me._dAmount
End Get
Set
If (Me._dAmount.Equals(value) = false) Then
	Me.SendPropertyChanging
	Me._dAmount = value
	Me.SendPropertyChanged("dAmount")
End If
End Set
End Property

    <Column(Storage:="_dChange", DbType:="Decimal(25,10)")>  _
Public Property dChange() As System.Nullable(Of Decimal)
Get
Return Me._dChange
End Get
Set
If (Me._dChange.Equals(value) = false) Then
	Me.SendPropertyChanging
	Me._dChange = value
	Me.SendPropertyChanged("dChange")
End If
End Set
End Property

    <Column(Storage:="_sCreditCardNo", DbType:="NVarChar(20)")>  _
Public Property sCreditCardNo() As String
Get
Return Me._sCreditCardNo
End Get
Set
' The shared String.Equals accepts Nothing on either side. The setter does not check the
' 20-character column length.
If (String.Equals(Me._sCreditCardNo, value) = false) Then
	Me.SendPropertyChanging
	Me._sCreditCardNo = value
	Me.SendPropertyChanged("sCreditCardNo")
End If
End Set
End Property

    <Column(Storage:="_GiftCardID", DbType:="Decimal(18,0)")>  _
Public Property GiftCardID() As System.Nullable(Of Decimal)
Get
Return Me._GiftCardID
End Get
Set
If (Me._GiftCardID.Equals(value) = false) Then
	If Me._tGiftCard.HasLoadedOrAssignedValue Then
		Throw New ForeignKeyReferenceAlreadyHasValueException()
	End If
	Me.SendPropertyChanging
	Me._GiftCardID = value
	Me.SendPropertyChanged("GiftCardID")
End If
End Set
End Property

    ''' <summary>
    ''' Unlike dAmount and dChange, this column is NOT NULL, so it is a plain Decimal that defaults
    ''' to 0 on a new row.
    ''' </summary>
    <Column(Storage:="_dFactor", DbType:="Decimal(25,10) NOT NULL")>  _
Public Property dFactor() As Decimal
Get
Return Me._dFactor
End Get
Set
If ((Me._dFactor = value)  _
			= false) Then
	Me.SendPropertyChanging
	Me._dFactor = value
	Me.SendPropertyChanged("dFactor")
End If
End Set
End Property

    <Association(Name:="tGiftCard_tMoneyMoveDetail", Storage:="_tGiftCard", ThisKey:="GiftCardID", OtherKey:="ID", IsForeignKey:=true)>  _
Public Property tGiftCard() As tGiftCard
Get
Return Me._tGiftCard.Entity
End Get
Set
Dim previousValue As tGiftCard = Me._tGiftCard.Entity
' Also proceeds when the reference was never loaded or assigned, so a first assignment of Nothing
' still marks it as assigned.
If ((Object.Equals(previousValue, value) = false)  _
			OrElse (Me._tGiftCard.HasLoadedOrAssignedValue = false)) Then
	Me.SendPropertyChanging
	If ((previousValue Is Nothing)  _
				= false) Then
		' The reference is cleared before the old gift card's collection is changed. If that
		' removal calls back into this setter with Nothing, it sees no change and stops instead of
		' recursing.
		Me._tGiftCard.Entity = Nothing
		previousValue.tMoneyMoveDetails.Remove(Me)
	End If
	Me._tGiftCard.Entity = value
	If ((value Is Nothing)  _
				= false) Then
		value.tMoneyMoveDetails.Add(Me)
		' Writes the backing field directly, because the GiftCardID setter would throw now that
		' the reference has a value. Assigning a card whose ID is 7 leaves GiftCardID at 7, and
		' assigning Nothing leaves it empty.
		Me._GiftCardID = value.ID
	Else
		Me._GiftCardID = CType(Nothing,Nullable(Of Decimal))
	End If
	Me.SendPropertyChanged("tGiftCard")
End If
End Set
End Property

    <Association(Name:="tMoneyMove_tMoneyMoveDetail", Storage:="_tMoneyMove", ThisKey:="MoneyMoveID", OtherKey:="ID", IsForeignKey:=true)>  _
Public Property tMoneyMove() As tMoneyMove
Get
Return Me._tMoneyMove.Entity
End Get
Set
Dim previousValue As tMoneyMove = Me._tMoneyMove.Entity
' Uses the same pattern as tGiftCard: detach from the old money move, attach to the new one, then
' copy its ID into _MoneyMoveID without going through the guarded MoneyMoveID setter.
If ((Object.Equals(previousValue, value) = false)  _
			OrElse (Me._tMoneyMove.HasLoadedOrAssignedValue = false)) Then
	Me.SendPropertyChanging
	If ((previousValue Is Nothing)  _
				= false) Then
		Me._tMoneyMove.Entity = Nothing
		previousValue.tMoneyMoveDetails.Remove(Me)
	End If
	Me._tMoneyMove.Entity = value
	If ((value Is Nothing)  _
				= false) Then
		value.tMoneyMoveDetails.Add(Me)
		Me._MoneyMoveID = value.ID
	Else
		Me._MoneyMoveID = CType(Nothing,Nullable(Of Decimal))
	End If
	Me.SendPropertyChanged("tMoneyMove")
End If
End Set
End Property

Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

Protected Overridable Sub SendPropertyChanging()
' PropertyChangingEvent is the backing field Visual Basic creates for the event, so the check
' skips raising when no handler is attached.
If ((Me.PropertyChangingEvent Is Nothing)  _
		= false) Then
RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
End If
End Sub

Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
If ((Me.PropertyChangedEvent Is Nothing)  _
		= false) Then
RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
End If
End Sub
End Class

<Table(Name:="dbo.tPersonSupplier")> _
Public Class tPersonSupplier
Implements INotifyPropertyChanging, INotifyPropertyChanged

Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

Private _ID As Decimal

Private _PersonID As Nullable(Of Decimal)

Private _sName As String

Private _IsDeleted As Boolean

Private _tMoneyMoveStandAlones As EntitySet(Of tMoneyMoveStandAlone)

Private _tPerson As EntityRef(Of tPerson)

Public Sub New()
MyBase.New()
' The callbacks run whenever a tMoneyMoveStandAlone is added to or removed from this set, letting
' the supplier fix up the child's back-reference.
Me._tMoneyMoveStandAlones = New EntitySet(Of tMoneyMoveStandAlone)(AddressOf Me.attach_tMoneyMoveStandAlones, AddressOf Me.detach_tMoneyMoveStandAlones)
Me._tPerson = New EntityRef(Of tPerson)()
End Sub

<Column(Storage:="_ID", AutoSync:=AutoSync.OnInsert, DbType:="Decimal(18,0) NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
Public Property ID() As Decimal
Get
Return Me._ID
End Get
Set(ByVal value As Decimal)
If ((Me._ID = value) _
			= False) Then
	Me.SendPropertyChanging()
	Me._ID = value
	Me.SendPropertyChanged("ID")
End If
End Set
End Property

<Column(Storage:="_PersonID", DbType:="Decimal(18,0)")> _
Public Property PersonID() As Nullable(Of Decimal)
Get
Return Me._PersonID
End Get
Set(ByVal value As Nullable(Of Decimal))
If (Me._PersonID.Equals(value) = False) Then
	If Me._tPerson.HasLoadedOrAssignedValue Then
		Throw New ForeignKeyReferenceAlreadyHasValueException()
	End If
	Me.SendPropertyChanging()
	Me._PersonID = value
	Me.SendPropertyChanged("PersonID")
End If
End Set
End Property

<Column(Storage:="_sName", DbType:="NVarChar(100)")> _
Public Property sName() As String
Get
Return Me._sName
End Get
Set(ByVal value As String)
If (String.Equals(Me._sName, value) = False) Then
	Me.SendPropertyChanging()
	Me._sName = value
	Me.SendPropertyChanged("sName")
End If
End Set
End Property

''' <summary>
''' A plain bit flag; nothing in this class filters rows by it.
''' </summary>
<Column(Storage:="_IsDeleted", DbType:="Bit NOT NULL")> _
Public Property IsDeleted() As Boolean
Get
Return Me._IsDeleted
End Get
Set(ByVal value As Boolean)
If ((Me._IsDeleted = value) _
			= False) Then
	Me.SendPropertyChanging()
	Me._IsDeleted = value
	Me.SendPropertyChanged("IsDeleted")
End If
End Set
End Property

''' <summary>
''' This is the parent side with no IsForeignKey: children are matched by their PersonSupplierID
''' equalling this row's ID.
''' </summary>
<Association(Name:="tPersonSupplier_tMoneyMoveStandAlone", Storage:="_tMoneyMoveStandAlones", ThisKey:="ID", OtherKey:="PersonSupplierID")> _
Public Property tMoneyMoveStandAlones() As EntitySet(Of tMoneyMoveStandAlone)
Get
Return Me._tMoneyMoveStandAlones
End Get
Set(ByVal value As EntitySet(Of tMoneyMoveStandAlone))
' Assign replaces the set's contents in place rather than swapping the instance, so the attach and
' detach callbacks still fire for the items involved.
Me._tMoneyMoveStandAlones.Assign(value)
End Set
End Property

<Association(Name:="tPerson_tPersonSupplier", Storage:="_tPerson", ThisKey:="PersonID", OtherKey:="ID", IsForeignKey:=True)> _
Public Property tPerson() As tPerson
Get
Return Me._tPerson.Entity
End Get
Set(ByVal value As tPerson)
' Mirrors tGiftCard in the other class, keeping _PersonID and the person's tPersonSuppliers
' collection consistent with the assigned tPerson.
Dim previousValue As tPerson = Me._tPerson.Entity
If ((Object.Equals(previousValue, value) = False) _
			OrElse (Me._tPerson.HasLoadedOrAssignedValue = False)) Then
	Me.SendPropertyChanging()
	If ((previousValue Is Nothing) _
				= False) Then
		Me._tPerson.Entity = Nothing
		previousValue.tPersonSuppliers.Remove(Me)
	End If
	Me._tPerson.Entity = value
	If ((value Is Nothing) _
				= False) Then
		value.tPersonSuppliers.Add(Me)
		Me._PersonID = value.ID
	Else
		Me._PersonID = CType(Nothing, Nullable(Of Decimal))
	End If
	Me.SendPropertyChanged("tPerson")
End If
End Set
End Property

Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

Protected Overridable Sub SendPropertyChanging()
If ((Me.PropertyChangingEvent Is Nothing) _
		= False) Then
RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
End If
End Sub

Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
If ((Me.PropertyChangedEvent Is Nothing) _
		= False) Then
RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
End If
End Sub

Private Sub attach_tMoneyMoveStandAlones(ByVal entity As tMoneyMoveStandAlone)
' Signals a pending change on the supplier before the child's back-reference is altered.
Me.SendPropertyChanging()
' Points the added child at this supplier so both sides of the relationship agree.
entity.tPersonSupplier = Me
End Sub

Private Sub detach_tMoneyMoveStandAlones(ByVal entity As tMoneyMoveStandAlone)
Me.SendPropertyChanging()
' Clears the removed child's back-reference so it no longer points at this supplier.
entity.tPersonSupplier = Nothing
End Sub
End Class
