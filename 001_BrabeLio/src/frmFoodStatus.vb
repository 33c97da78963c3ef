' Lets the user view and change two flags on a single food item: whether it is offered on the web
' and whether it is available. On load, the form registers with the language system, then reloads
' the food row through a data helper. It copies both flags into checkboxes and remembers their
' starting values. Saving writes both flags and a dirty mark through a LINQ data context, and asks
' the main window to rebuild its food number string. It starts a status synchronisation only when
' availability differs from its loaded value. Any exception shows an error and leaves the form
' open.
Imports System.Drawing.Imaging


Public Class frmFoodStatus
    Public _FoodID As Decimal
    Public m_Data As New clsData
    ''' <summary>
    ''' Raised while InitControls copies stored values into the checkboxes and lowered once it is
    ''' done.
    ''' </summary>
    Private m_bInitControls As Boolean = False
    Private m_LanguageFormID As Decimal = 0
    ''' <summary>
    ''' Snapshots of the flags as loaded, taken after the checkboxes are filled, so save can tell
    ''' what the user changed.
    ''' </summary>
    Private m_original_IsForWeb As Boolean
    Private m_original_IsAvailable As Boolean

    Public Sub New(ByVal FoodID As Decimal, ByVal sDescr As String)
        InitializeComponent()
        _FoodID = FoodID
        Me.Text = sDescr
    End Sub

    Private Sub frmFoodStatus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
        g_cLanguage._ProcessForm(Me)
        InitForm()
        Call g_SetIcon(Me)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Using db1 As New BrabeLioDataContext(g_strConnectionString)
                Dim foodEntity = (From t In db1.tFoods
                  Where t.ID = _FoodID
                  Select t).FirstOrDefault()

                ' If the row no longer exists, nothing is written, but the form still closes
                ' below.
                If (foodEntity IsNot Nothing) Then
                    foodEntity.IsDirty = True
                    foodEntity.IsForWeb = chkIsForWeb.Checked
                    foodEntity.IsAvailable = chkIsAvailable.Checked
                    db1.SubmitChanges()

                    g_MessageProcessor._MainWindow._InitFoodNumberString()

                    ' Only an availability change triggers synchronisation; toggling IsForWeb
                    ' alone does not. For example, loaded True and saved unchecked calls
                    ' _SynchFoodStatus with False.
                    If Not m_original_IsAvailable = chkIsAvailable.Checked Then

                        Dim oSynch As New clsSynch
                        oSynch._SynchFoodStatus(Me._FoodID, chkIsAvailable.Checked)
                    End If

                End If
            End Using

            ' Reached only when saving raised no exception, so a failed save keeps the user's
            ' choices on screen.
            Me.Close()

        Catch ex As Exception
            Call g_ErrorMessage("saving food", ex.Message, "Attention", False)
        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub InitForm()
        Call InitTableFood()

    End Sub

    ''' <summary>
    ''' Description: Καθορίζει την ενημέρωση του δελτίου 
    '''              φαγητού
    ''' Returns: None
    ''' </summary>
    ''' <remarks>
    ''' Comments: Καμία
    ''' </remarks>
    ''' <history>
    ''' 14-02-2009  created
    ''' </history>
    Private Sub InitTableFood()
        Dim sSQL As String = ""

        'dispose object if exists
        If m_Data IsNot Nothing Then
            ' Releases the previous data helper before building a new one, so repeated loads do
            ' not keep older tables alive.
            m_Data.Dispose()
        End If
        m_Data = New clsData

        ' Selects the single row whose ID equals _FoodID, with the decimal appended to the query
        ' text.
        sSQL = " SELECT tFood.ID, tFood.Descr, tFood.sNo, tFood.bActive, tFood.dVAT, " & _
               "        tFood.iType, tFood.dFreeEvery, tFood.MetricID, tFood.IsForWeb, tFood.IsAvailable " & _
               "          FROM tFood " & _
               " WHERE tFood.ID=" & _FoodID
        m_Data._AddTable(sSQL, "tFood", "ID")
        Call InitControls()

    End Sub

    ''' <summary>
    ''' Description: Καθορίζει την ενεργοποίηση των components
    '''              της φόρμας φαγητών
    ''' Returns: None
    ''' </summary>
    ''' <remarks>
    ''' Comments: Καμία
    ''' </remarks>
    ''' <history>
    ''' 14-02-2009  created
    ''' </history>
    Private Sub InitControls()
        Me.m_bInitControls = True


        ' Assumes the query returned a row; an empty result makes Rows(0) throw before any
        ' checkbox is set.
        Me.chkIsForWeb.Checked = g_GetFieldBoolean(Me.m_Data._DataSet.Tables(0).Rows(0).Item("IsForWeb"))
        Me.chkIsAvailable.Checked = g_GetFieldBoolean(Me.m_Data._DataSet.Tables(0).Rows(0).Item("IsAvailable"))
        Me.m_original_IsForWeb = Me.chkIsForWeb.Checked
        Me.m_original_IsAvailable = Me.chkIsAvailable.Checked
        Me.m_bInitControls = False

    End Sub
End Class
