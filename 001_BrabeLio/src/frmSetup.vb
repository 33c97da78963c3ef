' Declares part of a designer-generated Windows Form: its controls, plus fields for a
' frmKitchenDelivery parent, a drawing pen, a clsSynch instance, two Date values and two strings.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSetup
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods of this class handle these controls' events through Handles clauses.
    ''' </summary>
    Friend WithEvents cmbUCCustomerControlFirstFocus As System.Windows.Forms.ComboBox
    Friend WithEvents Label112 As System.Windows.Forms.Label
    Friend WithEvents chkReprintTheOldFood As System.Windows.Forms.CheckBox
    Friend WithEvents Label113 As System.Windows.Forms.Label

    Private m_Parent As frmKitchenDelivery
    ''' <summary>
    ''' Pen implements IDisposable.
    ''' </summary>
    Private m_FramePen As Pen

    Private m_SynchClass As clsSynch

    ''' <summary>
    ''' Until assigned, Date fields hold Date.MinValue.
    ''' </summary>
    Private m_TimerStart As Date

    Private m_TimeStamp As Date

    ''' <summary>
    ''' Until assigned, both strings are Nothing.
    ''' </summary>
    Private m_sRespondString As String
    Private m_buf As String

End Class
