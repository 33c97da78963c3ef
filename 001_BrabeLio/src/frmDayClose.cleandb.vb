' Clears the order history at day close and backs up the database to a file. CleanDataBase first
' walks every order and its lines, zeroing amounts and detaching child rows as it goes. It then
' queues deletion of all order-line child tables, money moves and orders for one final submit,
' empties the kitchen queue and reseeds the identities. BackupFile runs a server-side BACKUP
' DATABASE over a master connection into a tmp folder under the startup path. Both methods report
' failures through g_ErrorMessage rather than throwing.
Imports XTools
Imports System.IO

Partial Public Class frmDayClose
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Changes are committed through many separate SubmitChanges calls, each its own transaction. An
  ''' exception partway therefore leaves the earlier clearing or deletion in the database, and the
  ''' outer catch only shows a message.
  ''' </summary>
  Private Sub CleanDataBase()

    Try

      Dim kmDB As New BrabeLioDataContext(g_strConnectionString)

      ' The query is deferred, so it runs when the loop enumerates it and again at the final
      ' DeleteAllOnSubmit, where the context hands back the same tracked order objects.
      Dim qryOrders = From t In kmDB.tOrders _
                      Select t

      For Each tOrder In qryOrders
        tOrder.CustomerContactID = Nothing
        tOrder.dVAT = Decimal.Zero
        tOrder.dTotalExVAT = Decimal.Zero
        tOrder.dFinalTotal = Decimal.Zero
        tOrder.iStatus = 8

        ' Each inner query goes to the database once per order line as it is enumerated, so the
        ' number of round trips grows with the number of lines.
        Dim qryOrdersLines = From t In kmDB.tOrderLines _
                             Where t.OrderID = tOrder.ID _
                             Select t
        If qryOrdersLines IsNot Nothing Then
          For Each tOrderLine In qryOrdersLines

            Dim qryBundles = From t In kmDB.tOLBundles _
                             Where t.OrderLineID = tOrderLine.ID _
                             Select t
            If qryBundles IsNot Nothing Then
              For Each tBundle In qryBundles
                tBundle.FoodVariationID = Nothing
                tBundle.OrderLineID = Nothing
              Next
              ' Submitting per line writes the nulled foreign keys before these rows are deleted
              ' in bulk further down.
              kmDB.SubmitChanges()
            End If

            Dim qryFoodLine = From t In kmDB.tOLFoodLines _
                              Where t.OrderLineID = tOrderLine.ID _
                              Select t
            If qryFoodLine IsNot Nothing Then
              For Each tFoodLine In qryFoodLine
                tFoodLine.iTimes = Decimal.Zero
                tFoodLine.OrderLineID = Nothing
              Next
              kmDB.SubmitChanges()
            End If

            Dim qryToppings = From t In kmDB.tOLToppings _
                              Where t.OrderLineID = tOrderLine.ID _
                              Select t
            If qryToppings IsNot Nothing Then
              For Each tTopping In qryToppings
                tTopping.OrderLineID = Nothing
                tTopping.dPrice = Decimal.Zero
              Next
              kmDB.SubmitChanges()
            End If

            Dim qryVAT = From t In kmDB.tOLVATs _
                         Where t.OrderLineID = tOrderLine.ID _
                         Select t
            If qryVAT IsNot Nothing Then
              For Each tVAT In qryVAT
                tVAT.TaxTypeID = Decimal.Zero
                tVAT.dVAT = Decimal.Zero
                tVAT.OrderLineID = Nothing
              Next
              kmDB.SubmitChanges()
            End If

            ' Clearing OrderID detaches the line from the order that is deleted at the end, just
            ' as the child rows were detached from the line above.
            tOrderLine.dPiece = Decimal.Zero
            tOrderLine.dPrice = Decimal.Zero
            tOrderLine.dTotal = Decimal.Zero
            tOrderLine.dVAT = Decimal.Zero
            tOrderLine.OrderID = Nothing
            tOrderLine.FoodID = Decimal.Zero

          Next
          kmDB.SubmitChanges()
        End If
      Next
      kmDB.SubmitChanges()

      ' Deletions are only queued from here, in child-before-parent order, and nothing reaches the
      ' database until the SubmitChanges after the orders are queued.
      Dim qryTOrderBundles = From t In kmDB.tOLBundles _
                             Select t
      If qryTOrderBundles IsNot Nothing Then
        kmDB.tOLBundles.DeleteAllOnSubmit(qryTOrderBundles)
      End If

      Dim qryOrderFoodLines = From t In kmDB.tOLFoodLines _
                              Select t
      If qryOrderFoodLines IsNot Nothing Then
        kmDB.tOLFoodLines.DeleteAllOnSubmit(qryOrderFoodLines)
      End If

      Dim qryOrderVariations = From t In kmDB.tOLVariations _
                               Select t
      If qryOrderVariations IsNot Nothing Then
        kmDB.tOLVariations.DeleteAllOnSubmit(qryOrderVariations)
      End If

      Dim qryOrderToppings = From t In kmDB.tOLToppings _
                             Select t
      If qryOrderToppings IsNot Nothing Then
        kmDB.tOLToppings.DeleteAllOnSubmit(qryOrderToppings)
      End If

      Dim qryOrderVAT = From t In kmDB.tOLVATs _
                        Select t
      If qryOrderVAT IsNot Nothing Then
        kmDB.tOLVATs.DeleteAllOnSubmit(qryOrderVAT)
      End If

      Dim qryOrderLines = From t In kmDB.tOrderLines _
                          Select t
      If qryOrderLines IsNot Nothing Then
        kmDB.tOrderLines.DeleteAllOnSubmit(qryOrderLines)
      End If

      Dim qryMoneyMoveDetail = From t In kmDB.tMoneyMoveDetails _
                               Select t
      If qryMoneyMoveDetail IsNot Nothing Then
        kmDB.tMoneyMoveDetails.DeleteAllOnSubmit(qryMoneyMoveDetail)
      End If

      ' The stand-alone moves point at the money moves deleted below.
      kmDB.tMoneyMoveStandAlones.DeleteAllOnSubmit(From t In kmDB.tMoneyMoveStandAlones Select t)

      Dim qryMoneyMove = From t In kmDB.tMoneyMoves _
                         Select t
      If qryMoneyMove IsNot Nothing Then
        kmDB.tMoneyMoves.DeleteAllOnSubmit(qryMoneyMove)
      End If

      ' The orders are queued last, and a single SubmitChanges sends all the queued deletes
      ' together.
      kmDB.tOrders.DeleteAllOnSubmit(qryOrders)
      kmDB.SubmitChanges()

      ' The kitchen queue is cleared in its own Try so that a failure here does not skip the
      ' reseeding. If the LINQ delete throws, a plain DELETE is tried instead and any error from
      ' it is ignored.
      Try
        Dim qryTKitchenQueue = From t In kmDB.tKitchenQueues _
                               Select t
        If qryTKitchenQueue IsNot Nothing Then
          kmDB.tKitchenQueues.DeleteAllOnSubmit(qryTKitchenQueue)
        End If
        kmDB.SubmitChanges()
      Catch exDelKQueue As Exception
        Try
          g_ExecuteNonQuery(" DELETE FROM tKitchenQueue ")
        Catch exDel As Exception
        End Try
      End Try

      ' With the tables now empty, RESEED 0 restarts identity numbering, so new orders, lines and
      ' queue entries are numbered from the start again.
      g_ExecuteNonQuery(" DBCC CHECKIDENT(tOrder, RESEED, 0) ")
      g_ExecuteNonQuery(" DBCC CHECKIDENT(tOrderLine, RESEED, 0) ")
      g_ExecuteNonQuery(" DBCC CHECKIDENT(tKitchenQueue, RESEED, 0) ")

    Catch ex As Exception
      g_ErrorMessage("deleting orders", ex.Message, "Attention", False)
    End Try

  End Sub

  ''' <summary>
  ''' Returns True only when the tmp folder exists, any old file of that name was removed and the
  ''' BACKUP statement ran. Every other path returns False, and only a failed backup shows a
  ''' message.
  ''' </summary>
  Private Function BackupFile(ByVal sFileName As String) As Boolean

    'Setup tmp PATH
    Dim sPath As String = Application.StartupPath & "\tmp"
    Dim iExcept As Integer = 1

    'Make the filename
    Dim sFinalFileName As String = sFileName

    'Init the connection
    Dim sqlConn As New SqlClient.SqlConnection
    ' The database to back up is named by the catalog in g_strConnectionStringOriginal, while the
    ' connection itself is built from g_strConnectionString.
    Dim sqlBulConnString As New SqlClient.SqlConnectionStringBuilder(g_strConnectionStringOriginal)

    Try
      sqlConn.ConnectionString = g_strConnectionString
    Catch e As System.Exception
    End Try

    'Create the tmp directory if not exists
    If Not Directory.Exists(sPath) Then Directory.CreateDirectory(sPath)

    'Make sure directory creation
    If Not Directory.Exists(sPath) Then
      Return False
    End If

    'Delete if the file exists because we want the new backup
    Dim flInfo As New FileInfo(sPath & "\" & sFinalFileName)
    ' Removing an existing file keeps BACKUP from adding a further backup set to it, so the file
    ' holds only the latest backup.
    If flInfo.Exists Then System.IO.File.Delete(sPath & "\" & sFinalFileName)

    'Make sure the file deletion
    If File.Exists(sPath & "\" & sFinalFileName) Then
      Return False
    End If

    'Backup BrabeLio database
    Try
      Using sqlCmd As New SqlClient.SqlCommand
          ' Runs from master rather than from the database being backed up, by setting the initial
          ' catalog of the connection string to master.
          Dim sqlMasterConnString As New SqlClient.SqlConnectionStringBuilder(g_strConnectionString)
          sqlMasterConnString.InitialCatalog = "master"
          sqlConn.ConnectionString = sqlMasterConnString.ConnectionString
          sqlCmd.Connection = sqlConn
          sqlCmd.CommandType = CommandType.Text
          ' The SQL Server service opens the disk path, so the path must be writable from the
          ' server and matches the local tmp folder only when the server runs on this machine.
          sqlCmd.CommandText = " BACKUP DATABASE @DatabaseName TO DISK = @DiskPath "
          sqlCmd.Parameters.AddWithValue("@DatabaseName", sqlBulConnString.InitialCatalog)
          sqlCmd.Parameters.AddWithValue("@DiskPath", sPath & "\" & sFinalFileName)
          sqlConn.Open()
          sqlCmd.ExecuteNonQuery()
      End Using
    Catch ex As System.Exception
      g_ErrorMessage("backing up --> BACKUP DATABASE " & sqlBulConnString.InitialCatalog & " TO DISK = '" & sPath & "\" & sFinalFileName & "' <--", ex.Message, "Attention", False)
      Return False
    Finally
      ' Finally also runs after the Return False in the Catch, so the connection is disposed on
      ' every path out of the Try.
      sqlConn.Dispose()
    End Try

    Return True

  End Function

End Class
