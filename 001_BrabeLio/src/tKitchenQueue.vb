' Maps one row of dbo.tKitchenQueue for LINQ to SQL. The row holds a status, a priority group,
' three optional timestamps and four optional links: to a food line, an order line, a station and
' a user. Each link exists twice, as a nullable key column and as an EntityRef with its own
' property. Setting a reference property writes the key field directly and moves this row between
' the old and new parent's tKitchenQueues collections. Setting a key property is only allowed
' while the matching reference has been neither loaded nor assigned.
Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tKitchenQueue")>  _
Public Class tKitchenQueue
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' Shared argument with no property name, reused for every PropertyChanging event instead of
    ''' allocating one per change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _ID As Decimal
    
    ''' <summary>
    ''' The key fields are nullable, so a queue row may lack a station, user, order line or food
    ''' line; a missing link is an empty Nullable, not 0.
    ''' </summary>
    Private _StationID As System.Nullable(Of Decimal)
    
    Private _UserID As System.Nullable(Of Decimal)
    
    Private _OrderLineID As System.Nullable(Of Decimal)
    
    Private _OLFoodLineID As System.Nullable(Of Decimal)
    
    Private _iStatus As Integer
    
    Private _dtTimeIn As System.Nullable(Of Date)
    
    Private _dtStart As System.Nullable(Of Date)
    
    Private _dtPrepared As System.Nullable(Of Date)
    
    Private _iPriorityGroup As Integer
    
    ''' <summary>
    ''' Each EntityRef starts unloaded; its HasLoadedOrAssignedValue flag decides below whether the
    ''' key property may still be written and whether assigning Nothing to a reference does
    ''' anything.
    ''' </summary>
    Private _tOLFoodLine As EntityRef(Of tOLFoodLine)
    
    Private _tOrderLine As EntityRef(Of tOrderLine)
    
    Private _tStation As EntityRef(Of tStation)
    
    Private _tUser As EntityRef(Of tUser)
    
    Public Sub New()
        MyBase.New
        Me._tOLFoodLine = New EntityRef(Of tOLFoodLine)()
        Me._tOrderLine = New EntityRef(Of tOrderLine)()
        Me._tStation = New EntityRef(Of tStation)()
        Me._tUser = New EntityRef(Of tUser)()
    End Sub
    
    ''' <summary>
    ''' Identity column filled by the database and copied back on insert; before insertion it holds
    ''' 0.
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_StationID", DbType:="Decimal(18,0)")>  _
    Public Property StationID() As System.Nullable(Of Decimal)
        Get
            Return Me._StationID
        End Get
        Set
            ' Nullable Equals treats two empty values as equal and an empty value as unequal to
            ' any number, so assigning Nothing over Nothing is silent while assigning Nothing over
            ' 3 goes through.
            If (Me._StationID.Equals(value) = false) Then
                ' Once tStation has been loaded or assigned, the key can only change by assigning
                ' a different tStation; writing any differing StationID then throws
                ' ForeignKeyReferenceAlreadyHasValueException.
                If Me._tStation.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._StationID = value
                Me.SendPropertyChanged("StationID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_UserID", DbType:="Decimal(18,0)")>  _
    Public Property UserID() As System.Nullable(Of Decimal)
        Get
            Return Me._UserID
        End Get
        Set
            If (Me._UserID.Equals(value) = false) Then
                ' Same guard as StationID, checked against the user reference.
                If Me._tUser.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._UserID = value
                Me.SendPropertyChanged("UserID")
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
                ' Same guard as StationID, checked against the order line reference.
                If Me._tOrderLine.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._OrderLineID = value
                Me.SendPropertyChanged("OrderLineID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OLFoodLineID", DbType:="Decimal(18,0)")>  _
    Public Property OLFoodLineID() As System.Nullable(Of Decimal)
        Get
            Return Me._OLFoodLineID
        End Get
        Set
            If (Me._OLFoodLineID.Equals(value) = false) Then
                ' Same guard as StationID, checked against the food line reference.
                If Me._tOLFoodLine.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._OLFoodLineID = value
                Me.SendPropertyChanged("OLFoodLineID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_iStatus", DbType:="Int NOT NULL")>  _
    Public Property iStatus() As Integer
        Get
            Return Me._iStatus
        End Get
        Set
            ' The setter applies no range check, so any Integer is stored as given and only a real
            ' change raises the events.
            If ((Me._iStatus = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._iStatus = value
                Me.SendPropertyChanged("iStatus")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_dtTimeIn", DbType:="DateTime")>  _
    Public Property dtTimeIn() As System.Nullable(Of Date)
        Get
            Return Me._dtTimeIn
        End Get
        Set
            ' The three timestamps are independent nullable values; no setter orders or checks
            ' them against each other, and each raises only its own events.
            If (Me._dtTimeIn.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._dtTimeIn = value
                Me.SendPropertyChanged("dtTimeIn")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_dtStart", DbType:="DateTime")>  _
    Public Property dtStart() As System.Nullable(Of Date)
        Get
            Return Me._dtStart
        End Get
        Set
            If (Me._dtStart.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._dtStart = value
                Me.SendPropertyChanged("dtStart")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_dtPrepared", DbType:="DateTime")>  _
    Public Property dtPrepared() As System.Nullable(Of Date)
        Get
            Return Me._dtPrepared
        End Get
        Set
            If (Me._dtPrepared.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._dtPrepared = value
                Me.SendPropertyChanged("dtPrepared")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_iPriorityGroup", DbType:="Int NOT NULL")>  _
    Public Property iPriorityGroup() As Integer
        Get
            Return Me._iPriorityGroup
        End Get
        Set
            If ((Me._iPriorityGroup = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._iPriorityGroup = value
                Me.SendPropertyChanged("iPriorityGroup")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tOLFoodLine_tKitchenQueue", Storage:="_tOLFoodLine", ThisKey:="OLFoodLineID", OtherKey:="ID", IsForeignKey:=true)>  _
    Public Property tOLFoodLine() As tOLFoodLine
        Get
            Return Me._tOLFoodLine.Entity
        End Get
        Set
            Dim previousValue As tOLFoodLine = Me._tOLFoodLine.Entity
            ' The body runs when the new parent differs or when the reference has never been
            ' loaded or assigned. A first assignment of Nothing therefore still marks the
            ' reference as assigned and clears the key, while reassigning the current parent does
            ' nothing.
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tOLFoodLine.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    ' The reference is cleared before this row leaves the old parent's collection,
                    ' so a call back into this setter during that removal finds the reference
                    ' already empty and assigned, and returns without removing the row twice.
                    Me._tOLFoodLine.Entity = Nothing
                    previousValue.tKitchenQueues.Remove(Me)
                End If
                ' The reference is set before the row joins the new parent's collection, so if
                ' that collection assigns tOLFoodLine back to value, the guard above sees an
                ' equal, assigned reference and stops instead of recursing.
                Me._tOLFoodLine.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tKitchenQueues.Add(Me)
                    ' The key field is written directly, bypassing OLFoodLineID, whose setter
                    ' would throw now that the reference is assigned; no separate event is raised
                    ' for the key. Example: assigning a food line with ID 42 leaves OLFoodLineID
                    ' at 42, and assigning Nothing afterwards leaves it empty.
                    Me._OLFoodLineID = value.ID
                Else
                    Me._OLFoodLineID = CType(Nothing, System.Nullable(Of Decimal))
                End If
                Me.SendPropertyChanged("tOLFoodLine")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Repeats the tOLFoodLine steps for the order line: clear, remove from the old parent, assign,
    ''' add to the new parent, then copy or clear OrderLineID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tOrderLine_tKitchenQueue", Storage:="_tOrderLine", ThisKey:="OrderLineID", OtherKey:="ID", IsForeignKey:=true)>  _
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
                    previousValue.tKitchenQueues.Remove(Me)
                End If
                Me._tOrderLine.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tKitchenQueues.Add(Me)
                    Me._OrderLineID = value.ID
                Else
                    Me._OrderLineID = CType(Nothing, System.Nullable(Of Decimal))
                End If
                Me.SendPropertyChanged("tOrderLine")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Same steps for the station, keeping StationID equal to the assigned station's ID or empty.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tStation_tKitchenQueue", Storage:="_tStation", ThisKey:="StationID", OtherKey:="ID", IsForeignKey:=true)>  _
    Public Property tStation() As tStation
        Get
            Return Me._tStation.Entity
        End Get
        Set
            Dim previousValue As tStation = Me._tStation.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tStation.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tStation.Entity = Nothing
                    previousValue.tKitchenQueues.Remove(Me)
                End If
                Me._tStation.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tKitchenQueues.Add(Me)
                    Me._StationID = value.ID
                Else
                    Me._StationID = CType(Nothing, System.Nullable(Of Decimal))
                End If
                Me.SendPropertyChanged("tStation")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Same steps for the user, keeping UserID equal to the assigned user's ID or empty.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tUser_tKitchenQueue", Storage:="_tUser", ThisKey:="UserID", OtherKey:="ID", IsForeignKey:=true)>  _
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
                    previousValue.tKitchenQueues.Remove(Me)
                End If
                Me._tUser.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tKitchenQueues.Add(Me)
                    Me._UserID = value.ID
                Else
                    Me._UserID = CType(Nothing, System.Nullable(Of Decimal))
                End If
                Me.SendPropertyChanged("tUser")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Every setter calls this before any field changes so a listener can capture the old state;
    ''' nothing is raised when no handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    ''' <summary>
    ''' Raised after the write with the changed property's name; reference setters report the
    ''' reference name, such as tStation, not the key name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
