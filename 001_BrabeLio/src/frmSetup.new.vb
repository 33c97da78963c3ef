' Holds the setup form's state flags, and its constructor builds the designer controls, keeps the
' given frmKitchenDelivery as m_Parent and creates a black pen of width 3 in m_FramePen.
Imports XTools
Imports System.Drawing.Printing
Imports Microsoft.Win32
Imports System.Drawing.Imaging
Imports Microsoft.VisualBasic
Imports System.Drawing.Drawing2D
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.IO.Ports

Partial Public Class frmSetup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts True and is set True again in the constructor before InitializeComponent runs.
    ''' </summary>
    Private m_InitControls As Boolean = True
    Private m_Synching As Boolean = False
    Private m_LanguageFormID As Decimal = 0
    Public _bLaunchQuantities As Boolean = False
    Private m_bLeftMouseDown As Boolean = False
    Private m_bRightMouseDown As Boolean = False
    Private m_iLeftMouseDownTime As Integer = 5
    Private m_bFromSynch As Boolean = False

    Private m_bWaitRespond As Boolean = False


    Public Sub New(ByVal par As frmKitchenDelivery)
        MyBase.New()
        m_InitControls = True
        'This call is required by the Win Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        m_Parent = par
        ' This runs after InitializeComponent, so m_FramePen is still unset while the designer
        ' code builds the controls.
        m_FramePen = New Pen(Color.Black, 3)
    End Sub

End Class
