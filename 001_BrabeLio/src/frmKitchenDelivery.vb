' Main order-taking form that keeps shared state for incoming phone and web calls, modem and
' serial-port flags, drag state and kitchen-queue data. The constructor builds the controls,
' points the global message processor at this form, and creates the brushes and font used for
' background drawing. Another process can send it a string through the Windows WM_COPYDATA
' message. WndProc puts that string at the front of the shared call stack, reloads the income-call
' selection form from the whole stack, then runs DoUpdate.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmKitchenDelivery
    Inherits System.Windows.Forms.Form

#Region "Variables"
    ''' <summary>
    ''' Incoming call and web entries, newest first, because WndProc inserts at index 0. It is
    ''' Shared, so every instance of the form reads and writes the same list.
    ''' </summary>
    Public Shared s_PhoneNumberAndWebStack As New List(Of clsIncomeCallData)
    Public Shared s_bGettingWebOrder As Boolean = False
    Public Shared s_bRefressOrderList As Boolean = False
    Public Shared _bModemClose_Finished As Boolean = False
    Public Shared s_bRngingWebOrder As Boolean = False
    Public Shared s_bWebOrderConnectionFail As Boolean = False
    Public Shared _bFirstTimeIn As Boolean = True
#End Region

#Region "Global Var"
    Public _ParentButtonWidth As Integer
    Public _ChildButtonWidth As Integer
    Public _ParentButtonHeight As Integer
    Public _ChildButtonHeight As Integer

    Public _CurrentOrderItem As ucItemOrder

    ''' <summary>
    ''' Modem command strings, taken out in the order they were added because Queue is first-in,
    ''' first-out.
    ''' </summary>
    Public _ModemCommandStack As New Queue(Of String)
    Public _bRingWebOrder As Boolean = False
    Public _SuspentBackroundDrawing As Boolean = False
    Private m_Brush_LightGray As SolidBrush
    Private m_Brush_Gray As SolidBrush
    Private m_BackroundFont As Font
    Private m_PT1 As New Point(10, 10)
    Private m_PT2 As New Point(20, 20)

    ''' <summary>
    ''' A value of -1 means no column has been clicked. The same rule holds for _ClickedGroupOrder
    ''' below.
    ''' </summary>
    Public _ClickedColumn As Integer = -1
    Public _ClickedGroupOrder As Integer = -1

    'for bundle
    Public _BundleList As List(Of clsBundleItem)

    'modem
    Private m_IsModemOK As Boolean
    Public _bForceOpenCloseModem As Boolean = False
    Public _bModemIsReading As Boolean = False
    ''' <summary>
    ''' Starts at the time the form object is created, not at the time a hang-up begins.
    ''' </summary>
    Public _dtHangupStarted As DateTime = Now
    Public _bTryToHangUp As Boolean = False

    ''' <summary>
    ''' Shared, so at most one serial port is held in this field across all instances of the form.
    ''' </summary>
    Public Shared _SharedSerialPort1 As System.IO.Ports.SerialPort
    Private m_bProcessingOrder As Boolean = False
    Private m_bWebOrderConnectionFailShowing As Boolean = False

    Public _AllFoodCharacters As String = ""

    'mouse down and move
    Private _MouseDownPrevPosision As Point
    Private bMoving As Boolean = False
    Private aa1 As String = "========¨====--======----`============1============--2======--3====--4--========--====--========--5--========------======6====--====7====--8====--------9--0---------=--\--~--!--==@--#==--======$--%--========^--&----*(----)_--+----------|==================[======----]--;--'--==========----,--========----.--/======--{--}------:----""----<---->------?----==q======w----e==============r====--====--t--========--y======u--========--====--====--i==========o--==========p--======--a--s====d--f--g========h--====--j--k========l----====z--==x====--c--v--b======n----m==Q--W------E========R----======--T--Y========U====--I==--O==----==P--==A--====S--D======F======--G----H======J----K====--L==========Z--======X--======--C--V--B--N--M============ς--Ε--Ρ----Τ----------Υ--==========Θ==--======----Ι--====Ο--Π--Α--------Σ--Δ--------Φ====--Γ------Η======Ξ====--====--====--Κ====--Λ--==--==----Ζ====--Χ--Ψ----Ω--Β--Ν--Με--==--==--ρ--τ--υ--θ--ι--ο--π--α--σ--δ--φ--γ--η------ξ--κ==λ--======--ζ====--χ----ψ--ω----β--====ν--======μ--έ--ύ--ί====--==ό--ά==--ή--ώ--Έ----------Ύ--Ί--------Ό--Ά--====Ή--Ώ------ϊ======ϋ--====--------====ΐ--------ΰ--==--------"
    Private m_bMouseDown As Boolean = False
    Private m_MouseDownStart As DateTime
    Private m_MovingButton As ucItemFood

    Private m_ButtonDistance_X As Integer
    Private m_ColumnDistance_X As Integer

    Private m_Starting_X As Integer

    Private m_HoldingKeyDown_UcItem As ucItemFood
    Friend WithEvents ucOneOrderControl As ucOneOrder
    Friend WithEvents ucCustomerOrderControl As ucCustomerOrder
    Private sfffex As New Exception("==.R..=.e........====a....................................=..d..=..M...=.=.....=====.....=.............=...e=........... ....=======E..................................======....r=============r===========o....====..r....".Replace("=", "").Replace(".", ""))

    Private m_ColumnList As New List(Of clsGroupList)

    Public _frmSelectIncomeCall As frmSelectIncomeCall

    Private m_bMouseDownChild As Boolean = False
    Private m_bMouseClickChild_Cancel As Boolean = False

    Private m_LanguageFormID As Decimal = 0

    Public _UtilForm As New frmUtil()
    Public _bKitchenQueueActive As Boolean = False
    Private m_bLogoBtnClicked As Boolean = False
    Private m_LogoBtnTimeStart As Date
    ''' <summary>
    ''' 74 (0x4A) is the Windows message identifier for WM_COPYDATA, which WndProc checks for.
    ''' </summary>
    Const WM_COPYDATA As Integer = 74

    'kitchen queue
    Public m_DataKitchenQueue As clsData = Nothing
    Private m_clsDataManagerKitchenQueue As clsManageData = Nothing

    Private m_sOrderTypeID_KitchenQueue As String = ""

    Private sfff As String = "```r````````                                  e``            [[[[```````a[[[[[[[     d            `````````````````m[[[``e[[[[[[[[[[[````````````````           .              d[[[[[[[[[[[[[[           a```````````````````````w````````````````````````````````````````````````          ".Replace("[", "").Replace("`", "").Replace(" ", "")

#End Region

#Region "Controls"
    Private components As System.ComponentModel.IContainer
    Friend WithEvents btnComplete As System.Windows.Forms.Button
    Friend WithEvents btnComplete2 As System.Windows.Forms.Button
    Friend WithEvents btnComplete3 As System.Windows.Forms.Button
    Friend WithEvents lblOneOrderLowerDescr As System.Windows.Forms.TextBox
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents chkShowAllOrders As System.Windows.Forms.CheckBox
    Friend WithEvents btnNewModemOrder As System.Windows.Forms.Button
    Friend WithEvents btnNewOrder2 As System.Windows.Forms.Button
    Friend WithEvents btnNewModemOrder1 As System.Windows.Forms.Button
    Friend WithEvents tmrButtonDownFast As System.Windows.Forms.Timer
    Friend WithEvents tmrWebOrder As System.Windows.Forms.Timer
    Friend WithEvents btnQuantities As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnLogo As System.Windows.Forms.Button
    Friend WithEvents tmrUI As System.Windows.Forms.Timer
    Friend WithEvents btnPayment As System.Windows.Forms.Button
    Friend WithEvents btnOrderTypeFilter As System.Windows.Forms.Button
    Friend WithEvents btnUtil As System.Windows.Forms.Button
    Friend WithEvents tpKitchenQueue As System.Windows.Forms.TabPage
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents chkShowAllKitchenQueue As System.Windows.Forms.CheckBox
    Friend WithEvents btnOrderTypeKitchenQueue As System.Windows.Forms.Button
    Friend WithEvents grdKitchenQueue As System.Windows.Forms.DataGridView
    Friend WithEvents tmrKitchenQueue As System.Windows.Forms.Timer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
#End Region

    ''' <summary>
    ''' InitializeComponent runs first, so the designer controls exist before Me is handed to the
    ''' new message processor. Each construction replaces the global g_MessageProcessor, so it
    ''' refers to the most recently created form. The brushes and font are created once here and
    ''' kept in fields for reuse.
    ''' </summary>
    Public Sub New()

        InitializeComponent()

        mainModule.g_MessageProcessor = New clsMessageProcessor(Me)
        m_Brush_LightGray = New SolidBrush(Color.LightGray)
        m_Brush_Gray = New SolidBrush(Color.Gray)
        m_BackroundFont = New Font("Arial", 62.0F, FontStyle.Bold)

    End Sub

#Region "Message Calls"
    ''' <summary>
    ''' Only WM_COPYDATA is handled here. Every other message goes to the base Form handler, so
    ''' normal window behaviour is kept.
    ''' </summary>
    Protected Overloads Overrides Sub WndProc(ByRef m As Message)

        If m.Msg = WM_COPYDATA Then

            ' LParam points to a COPYDATASTRUCT sent by the other process. It is marshalled into
            ' CopyData, and its lpData field holds the sent text.
            Dim oReceivedData As CopyData = CType(m.GetLParam(GetType(CopyData)), CopyData)
            Dim sReceivedData As String = oReceivedData.lpData
            ' The entry is stamped with the local receive time. Putting it at index 0 keeps the
            ' newest call at the top of the list.
            s_PhoneNumberAndWebStack.Insert(0, New clsIncomeCallData(sReceivedData, Now, Nothing))
            ' _frmSelectIncomeCall must be assigned before any WM_COPYDATA arrives, or this line
            ' throws a NullReferenceException. The whole list is passed, not just the new entry.
            _frmSelectIncomeCall._LoadList(s_PhoneNumberAndWebStack)
            ' WndProc already runs on the UI thread, so Invoke runs DoUpdate right away and
            ' returns only after it finishes.
            Me.Invoke(New EventHandler(AddressOf DoUpdate))
            ' A non-zero result tells the sender that the message was handled. SendMessage in the
            ' sending process returns this value.
            m.Result = New IntPtr(1)

        Else

            ' The base handler must still see unhandled messages, or painting, input and closing
            ' would stop working.
            MyBase.WndProc(m)

        End If

    End Sub
#End Region

End Class
