''' <summary>
''' A NumericUpDown that a DataGridView hosts as a cell editor through IDataGridViewEditingControl.
''' The grid hands it the row index, its own reference and the cell style, and reads the value back
''' as text with two decimals. Each value change sets the changed flag and marks the grid's current
''' cell dirty. EditingControlDataGridView must be set before any value change, since OnValueChanged
''' calls through it.
''' </summary>
Public Class NumericUpDownEditingControl
    Inherits NumericUpDown
    Implements IDataGridViewEditingControl

    Private dataGridViewControl As DataGridView
    Private valueIsChanged As Boolean = False
    Private rowIndexNum As Integer

    Public Sub New()
        DecimalPlaces = 2
        ' With two decimal places, the accepted range runs from -99,999,999,999.00 to
        ' 99,999,999,999.00.
        Me.Maximum = 99999999999D
        Me.Minimum = -99999999999D
    End Sub

    Public Property EditingControlFormattedValue() As Object Implements IDataGridViewEditingControl.EditingControlFormattedValue
        Get
            ' The "0.00" format always shows two decimals, so 12.5 comes back as "12.50".
            Return Me.Value.ToString("0.00")
        End Get
        Set
            ' Inside this setter, Value is the incoming argument, not the control's value. Only a
            ' Decimal argument is applied; any other type leaves the control unchanged.
            If TypeOf Value Is [Decimal] Then
                ' NumericUpDown throws if the parsed number falls outside Minimum and Maximum.
                Me.Value = [Decimal].Parse(CStr(Value))
            End If
        End Set
    End Property

    Public Function GetEditingControlFormattedValue(ByVal context As DataGridViewDataErrorContexts) As Object Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
        Return Me.Value.ToString("0.00")
    End Function

    Public Sub ApplyCellStyleToEditingControl(ByVal dataGridViewCellStyle As DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
        Me.Font = dataGridViewCellStyle.Font
        Me.ForeColor = dataGridViewCellStyle.ForeColor
        Me.BackColor = dataGridViewCellStyle.BackColor
    End Sub

    Public Property EditingControlRowIndex() As Integer Implements IDataGridViewEditingControl.EditingControlRowIndex
        Get
            Return rowIndexNum
        End Get
        Set
            rowIndexNum = Value
        End Set
    End Property

    Public Function EditingControlWantsInputKey(ByVal key As Keys, ByVal dataGridViewWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey
        ' Let the NumericUpDown handle the keys listed.
        Select Case key And Keys.KeyCode
            ' These navigation keys stay with the spinner rather than moving the grid's current
            ' cell.
            Case Keys.Left, Keys.Up, Keys.Down, Keys.Right,
                 Keys.Home, Keys.End, Keys.PageDown, Keys.PageUp

                Return True
            Case Else
                ' Any other key is left to the grid.
                Return False
        End Select
    End Function

    Public Sub PrepareEditingControlForEdit(ByVal selectAll As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit

        ' No preparation needs to be done.
    End Sub

    Public ReadOnly Property RepositionEditingControlOnValueChange() As Boolean Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
        Get
            ' The grid keeps the editor where it is when the value changes.
            Return False
        End Get
    End Property

    Public Property EditingControlDataGridView() As DataGridView Implements IDataGridViewEditingControl.EditingControlDataGridView
        Get
            Return dataGridViewControl
        End Get
        Set
            dataGridViewControl = Value
        End Set
    End Property

    Public Property EditingControlValueChanged() As Boolean Implements IDataGridViewEditingControl.EditingControlValueChanged
        Get
            Return valueIsChanged
        End Get
        Set
            valueIsChanged = Value
        End Set
    End Property

    Public ReadOnly Property EditingPanelCursor() As Cursor Implements IDataGridViewEditingControl.EditingPanelCursor
        Get
            Return MyBase.Cursor
        End Get
    End Property

    Protected Overrides Sub OnValueChanged(ByVal eventargs As EventArgs)
        ' Notify the DataGridView that the contents of the cell
        ' have changed.
        valueIsChanged = True
        ' Marking the cell dirty makes the grid treat it as edited, so it commits the value when
        ' the edit ends.
        Me.EditingControlDataGridView.NotifyCurrentCellDirty(True)
        MyBase.OnValueChanged(eventargs)
    End Sub

End Class
