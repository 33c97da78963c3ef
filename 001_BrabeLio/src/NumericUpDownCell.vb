''' <summary>
''' The cell of NumericUpDownColumn: shown as text, edited with a NumericUpDownEditingControl that
''' opens on the cell's Decimal value (0 when the cell is empty).
''' </summary>
Public Class NumericUpDownCell
    Inherits DataGridViewTextBoxCell

    Public Sub New()
        ' Shown the way the editing control formats it.
        Me.Style.Format = "0.00"
    End Sub

    Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)
        MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)

        Dim ctl As NumericUpDownEditingControl = CType(DataGridView.EditingControl, NumericUpDownEditingControl)
        If Me.Value Is Nothing OrElse IsDBNull(Me.Value) Then
            ctl.Value = CDec(Me.DefaultNewRowValue)
        Else
            ctl.Value = CDec(Me.Value)
        End If
    End Sub

    Public Overrides ReadOnly Property EditType() As Type
        Get
            Return GetType(NumericUpDownEditingControl)
        End Get
    End Property

    Public Overrides ReadOnly Property ValueType() As Type
        Get
            Return GetType(Decimal)
        End Get
    End Property

    Public Overrides ReadOnly Property DefaultNewRowValue() As Object
        Get
            Return 0D
        End Get
    End Property

End Class
