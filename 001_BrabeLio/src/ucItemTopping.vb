Imports XTools.XToolsForm
Imports System.Windows.Forms

Public Class ucItemTopping
    Inherits ucItemBase

    Public _DeleteButton As Button = Nothing
    Public _MetricID As Decimal = Nothing
    Public _OLToppingID As Decimal = Nothing
    Public _dPrice As Decimal = Nothing

    Public Sub New()
        MyBase.New()

    End Sub

    Public Sub _Refresh()

        ' This calls the ParentChanged handler directly so the caption can be rebuilt at any time;
        ' the event args it passes are not used by the handler.
        ucItemTopping_ParentChanged(Me, Nothing)

    End Sub
    Public Overrides Sub _InitControl()
        MyBase._InitControl()
        ' The caption is the description followed by the price to two decimals in brackets, so
        ' "Cheese" priced 1.5 shows as "Cheese (1.50)".
        Me.Text = _Descr + " (" + _dPrice.ToString("0.00") + ")"
    End Sub

    Private Sub ucItemTopping_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ParentChanged
        ' The caption is only built at run time and never in the designer.
        If Me.DesignMode = False Then
            Me.Text = _Descr + " (" + _dPrice.ToString("0.00") + ")"
        End If
    End Sub

End Class
