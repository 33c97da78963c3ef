' Runs the SQL typed in the first text box, or only its selected part, and shows the result rows
' as tab-separated text in a second text box. A click or F5 loads a fresh shared DataSet through
' GetDS, then starts a background thread that turns the first table into text lines and adds them
' in chunks to a shared pending string under a lock. A two-second timer on the UI thread moves
' whatever is pending into the output box and shows the row count, so the worker never touches a
' control. The three check boxes are copied into shared flags before each run and decide
' truncation and line-break handling.
Imports System.Threading
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Data.Common


Public Class SQLSelectTXT

    ''' <summary>
    ''' Filled from g_strConnectionString in the constructor and used by both GetDS and
    ''' FetchDataSet2.
    ''' </summary>
    Public ConnectionStr As String = ""
    ''' <summary>
    ''' Chooses the OleDb branch of GetDS when True and the SqlClient branch otherwise.
    ''' </summary>
    Public m_bOle As Boolean = False
    ''' <summary>
    ''' Shared so the shared ThreadProc can read it; it is replaced only after any earlier worker
    ''' has been stopped.
    ''' </summary>
    Shared m_DS As DataSet
    Public thrFillText As Thread = Nothing
    ''' <summary>
    ''' Rows the worker has formatted but the timer has not yet shown.
    ''' </summary>
    Private Shared sPendingText As String = ""
    ''' <summary>
    ''' Held while the worker adds to sPendingText and while the timer takes it, so no rows are lost
    ''' or shown twice.
    ''' </summary>
    Private Shared ReadOnly oPendingLock As New Object
    ''' <summary>
    ''' Shared copies of the check boxes, set in GetDS, because the worker cannot read controls.
    ''' </summary>
    Private Shared bAllowEnter As Boolean = False
    Private Shared bAllowFullField As Boolean = False
    Private Shared bAllowFullLine As Boolean = False

    Public Sub New(ByVal bOle As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        ConnectionStr = g_strConnectionString
        m_bOle = bOle


        ' The timer runs for the form's whole life; a tick with nothing pending does nothing.
        Timer1.Interval = 2000
        Timer1.Start()
    End Sub

    Private Sub XpButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XpButton6.Click
        ' A run still formatting rows is stopped, and its rows not yet shown are dropped,
        ' before its dataset is cleared.
        If thrFillText IsNot Nothing Then
            thrFillText.Abort()
            ' Waiting for the aborted thread to end keeps it from adding to sPendingText after the
            ' clear below, or from reading m_DS while it is disposed.
            thrFillText.Join()
            thrFillText = Nothing
        End If
        SyncLock oPendingLock
            sPendingText = ""
        End SyncLock
        ' Resets the row count so the label reflects only the new run.
        iCounter = 0

        Try
            TextBox2.Text = ""

            If m_DS IsNot Nothing Then
                m_DS.Clear()
                m_DS.Dispose()
            End If

            TextBox2.Refresh()
            m_DS = New DataSet
            ' When GetDS fails, no worker starts and the output stays empty.
            If GetDS(m_DS) Then
                thrFillText = New Thread(AddressOf ThreadProc)
                thrFillText.Start()
            Else
                TextBox2.Text = ""
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Builds a header line from the column names, then one line per row of the first table, with
    ''' two tabs after every value.
    ''' </summary>
    Public Shared Sub ThreadProc()
        Dim sLine As String = ""
        Dim sChunk As String = ""

        For Each column As DataColumn In m_DS.Tables(0).Columns
            sLine &= column.ColumnName & vbTab & vbTab
        Next

        sChunk &= sLine & vbCrLf
        For Each itemrow As DataRow In m_DS.Tables(0).Rows
            sLine = ""
            Dim itemArray As Object() = itemrow.ItemArray
            For Each obj As Object In itemArray
                If Not (TypeOf obj Is DBNull) Then
                    ' A uniqueidentifier or binary value has no String conversion and shows its
                    ' ToString.
                    Dim sVal As String = If(TypeOf obj Is IConvertible, CType(obj, String), obj.ToString())
                    ' Unless full fields are allowed, each value keeps only its first 250
                    ' characters.
                    If Not bAllowFullField AndAlso sVal.Length > 250 Then sVal = sVal.Substring(0, 250)
                    If Not bAllowEnter Then
                        ' CrLf is replaced first so a Windows line break gives one comma: "a" CrLf
                        ' "b" becomes "a,b", not "a,,b".
                        sVal = sVal.Replace(vbCrLf, ",")
                        sVal = sVal.Replace(vbCr, ",")
                        sVal = sVal.Replace(vbLf, ",")
                    End If
                    sLine &= sVal & vbTab & vbTab
                Else
                    sLine &= "(NULL)" & vbTab & vbTab
                End If
            Next
            ' The limit counts the tab separators too, so a 1500-character line becomes its first
            ' 1010 characters plus " *TOO LONG".
            If Not bAllowFullLine AndAlso sLine.Length > 1010 Then sLine = sLine.Substring(0, 1010) & " *TOO LONG"
            iCounter += 1
            sChunk &= sLine & vbCrLf
            ' Rows are handed over in chunks of over 5000 characters, so the lock is taken once
            ' per chunk and the timer still sees progress during long results.
            If sChunk.Length > 5000 Then
                SyncLock oPendingLock
                    sPendingText &= sChunk
                End SyncLock
                sChunk = ""
            End If
        Next
        ' Flushes the remainder; an empty table still yields the header line.
        SyncLock oPendingLock
            sPendingText &= sChunk
        End SyncLock
    End Sub

    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Always uses SqlClient; it takes the table name after FROM and the field list between the
    ''' 6-character keyword and FROM, then maps the adapter's "Table" to that name and each field to
    ''' itself.
    ''' </summary>
    Public Function FetchDataSet2(ByVal sQuery As String) As DataSet
        Const TABLE_NAME As String = "OldTable"
        Dim DS As New DataSet
        Dim aMappings As DataTableMapping() = _
                {New DataTableMapping}
        Dim iX As Integer
        Dim sRaw As String = sQuery.ToUpper.Trim
        Dim iSpaceBeforeTable As Integer
        Dim iSpaceAfterTable As Integer
        Dim iFromPos As Integer = sRaw.IndexOf("FROM")
        Dim sTable As String
        Dim sFields As String
        Dim asFields() As String

        ' For "SELECT a FROM T", FROM is at 9 and no space follows 15, so the table is the text
        ' from 14, "T"; for "SELECT a, b FROM T WHERE x=1", FROM is at 12 with spaces at 16 and
        ' 18, giving Substring(17, 1) = "T".
        If sRaw.IndexOf(" ", iFromPos + 6) = -1 Then
            sTable = sQuery.Substring(iFromPos + 5)
        Else
            iSpaceBeforeTable = sRaw.IndexOf(" ", iFromPos)
            iSpaceAfterTable = sRaw.IndexOf(" ", iFromPos + 6)
            sTable = sQuery.Substring(iSpaceBeforeTable + 1, iSpaceAfterTable - iFromPos - 5).Trim
        End If


        Dim myConnectionOld As _
            New SqlConnection(ConnectionStr)

        sTable = sTable.Trim
        ' Field names come from the uppercased text, so the column mappings use uppercase names.
        sFields = sRaw.Substring(6, iFromPos - 6)
        sFields = sFields.Trim
        asFields = sFields.Split(",")


        aMappings(0).SourceTable = "Table"
        aMappings(0).DataSetTable = sTable
        For iX = 0 To asFields.Length - 1
            aMappings(0).ColumnMappings.Add( _
            New DataColumnMapping(asFields(iX), _
            asFields(iX)))
        Next

        Dim myDataAdapterOld As New SqlDataAdapter()
        Dim mySelectCommandOld As New SqlCommand()
        myDataAdapterOld.SelectCommand = mySelectCommandOld
        myDataAdapterOld.TableMappings.AddRange(aMappings)
        mySelectCommandOld.CommandText = sQuery

        mySelectCommandOld.Connection = myConnectionOld

        Try
            ' Fill opens and closes the connection itself; on failure the message is shown and
            ' Nothing is returned.
            myDataAdapterOld.Fill(DS)
            DS.EnforceConstraints = True
            Return DS
        Catch e As Exception
            MsgBox(e.Message)
        End Try
        Return Nothing
    End Function

    Private Sub TextBox1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyUp
        If e.KeyCode = Keys.F5 Then
            ' F5 in the query box runs the query exactly as the run button does.
            XpButton6_Click(Me, Nothing)
            e.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' Returns True when the fill produced at least one table, and False after showing a warning on
    ''' any exception; both branches free the adapter and connection in Finally.
    ''' </summary>
    Friend Function GetDS(ByRef dsList As DataSet) As Boolean
        bAllowEnter = CheckBox1.Checked
        bAllowFullField = CheckBox2.Checked
        bAllowFullLine = CheckBox3.Checked

        If m_bOle Then

            Dim cnList As New OleDbConnection
            Dim cmList As New OleDbCommand
            Dim daList As New OleDbDataAdapter
            Dim bResult As Boolean = True
            Dim sQuery As String = ""

            If TextBox1.SelectionLength > 0 Then
                sQuery = TextBox1.Text.Substring(TextBox1.SelectionStart, TextBox1.SelectionLength)
            Else
                sQuery = TextBox1.Text
            End If


            Try
                'Get the list 
                cnList.ConnectionString = ConnectionStr
                cmList.CommandType = CommandType.Text
                cmList.CommandText = sQuery
                cmList.Connection = cnList
                daList.SelectCommand = cmList
                ' This branch does not open the connection, so Fill opens and closes it itself.
                daList.Fill(dsList, "List")
                bResult = (dsList.Tables.Count > 0)

            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                bResult = False

            Finally
                'Close the resources
                daList.Dispose()
                cnList.Close()
                cnList.Dispose()
                daList = Nothing
                cmList = Nothing
                cnList = Nothing
            End Try

            Return bResult

        Else
            Dim cnList As New SqlConnection
            Dim cmList As New SqlCommand
            Dim daList As New SqlDataAdapter
            Dim bResult As Boolean = True
            Dim sQuery As String = ""

            If TextBox1.SelectionLength > 0 Then
                sQuery = TextBox1.Text.Substring(TextBox1.SelectionStart, TextBox1.SelectionLength)
            Else
                sQuery = TextBox1.Text
            End If

            Try
                'Get the list
                cnList.ConnectionString = ConnectionStr
                ' Opened here, the connection stays open after Fill and is closed in Finally.
                cnList.Open()
                cmList.CommandType = CommandType.Text
                cmList.CommandText = sQuery
                cmList.Connection = cnList
                daList.SelectCommand = cmList
                daList.Fill(dsList, "List")
                bResult = (dsList.Tables.Count > 0)

            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                bResult = False

            Finally
                'Close the resources
                daList.Dispose()
                cnList.Close()
                cnList.Dispose()
                daList = Nothing
                cmList = Nothing
                cnList = Nothing
            End Try

            Return bResult
        End If
    End Function

    ''' <summary>
    ''' Rows formatted so far in the current run, written by the worker and shown by the timer.
    ''' </summary>
    Private Shared iCounter As Integer
    ''' <summary>
    ''' Stops the worker without waiting or clearing; text already pending is still shown on the
    ''' next tick.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If thrFillText IsNot Nothing Then
            thrFillText.Abort()
            thrFillText = Nothing
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Uses the same lock as the worker, so each chunk is shown exactly once.
        SyncLock oPendingLock
            If sPendingText.Length > 0 Then
                TextBox2.Text &= sPendingText
                sPendingText = ""
                Label1.Text = iCounter.ToString
            End If
        End SyncLock
    End Sub
End Class
