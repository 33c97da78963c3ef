Imports System.IO
Imports System.Reflection
Imports BrabeLio
Imports Xunit

''' <summary>
''' The catalogue jobs of BrabeLio: edit mode, food groups, foods and their parts, bundles, the
''' topping-variation check, today's quantities and the catalogue tables (frmDB), each driven
''' through the forms the catalogue opens, against the session's fresh database.
''' </summary>
<Collection("Forms")>
Public Class CatalogueTests
    Implements IDisposable

    ''' <summary>
    ''' Queues an answer for the next form of type T, run from a timer of its own inside the form's
    ''' modal loop (one timer does not tick again while its answer still runs, so nested dialogs
    ''' each need their own). Answers for one type run in the order queued; a failure inside one
    ''' closes the form and is kept in m_lFailures, so the test fails instead of waiting.
    ''' </summary>
    Private Sub Answer(Of T As Form)(ByVal action As Action(Of T))
        Dim tmr As New Timer With {.Interval = 200}
        m_lPending.Add(tmr)
        AddHandler tmr.Tick, Sub()
                                 If m_lPending.First(Function(p) CStr(p.Tag) = GetType(T).Name) IsNot tmr Then Return
                                 Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible AndAlso Not m_lAnswered.Contains(x))
                                 If f Is Nothing Then Return
                                 tmr.Stop()
                                 m_lPending.Remove(tmr)
                                 m_lAnswered.Add(f)
                                 Try
                                     action(f)
                                 Catch ex As Exception
                                     m_lFailures.Add(GetType(T).Name & ": " & ex.ToString())
                                     f.Close()
                                 End Try
                             End Sub
        tmr.Tag = GetType(T).Name
        tmr.Start()
    End Sub

    Private ReadOnly m_lPending As New List(Of Timer)
    Private ReadOnly m_lAnswered As New List(Of Form)
    Private ReadOnly m_lFailures As New List(Of String)

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each tmr As Timer In m_lPending
            tmr.Dispose()
        Next
        ' The dialogs the program leaves undisposed are disposed here: Mono's finalizer of a form
        ' fails in GDI+.
        For Each f As Form In m_lAnswered
            If Not f.IsDisposed Then f.Dispose()
        Next
        Assert.Empty(m_lFailures)
    End Sub

    ''' <summary>
    ''' Shows a form modeless, as the user sees it after the catalogue opened it, with its Load run.
    ''' </summary>
    Private Shared Function Open(Of T As Form)(ByVal frm As T) As T
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>
    ''' A food group with one food (its DEFAULT variation priced dPrice); returns the group's ID.
    ''' </summary>
    Private Shared Function AddGroup(ByVal s As BrabeLioSession, ByVal sGroup As String, ByVal ParamArray aFoods() As String) As Decimal
        Dim GroupID As Decimal = CDec(s.Scalar("INSERT INTO tFoodGroup (Descr, bActive) VALUES (@p0, 1); SELECT SCOPE_IDENTITY()", sGroup))
        For i As Integer = 0 To aFoods.Length - 1
            Dim FoodID As Decimal = CDec(s.Scalar("INSERT INTO tFood (Descr, FoodGroupID, bActive, iOrder, sNo) VALUES (@p0, @p1, 1, @p2, ''); SELECT SCOPE_IDENTITY()", aFoods(i), GroupID, i + 1))
            s.Execute("INSERT INTO tFoodVariation (Descr, FoodID, dPrice, dQty, iPiece, sNo) VALUES ('DEFAULT', @p0, 5, 1, 1, '')", FoodID)
        Next
        Return GroupID
    End Function

    Private Shared Function FoodID(ByVal s As BrabeLioSession, ByVal sDescr As String) As Decimal
        Return CDec(s.Scalar("SELECT ID FROM tFood WHERE Descr = @p0 AND IsDeleted = 0", sDescr))
    End Function

    ''' <summary>
    ''' Clicks a button as the user does: the tab pages it sits on are brought to the front first.
    ''' </summary>
    Private Shared Sub Press(ByVal btn As Button)
        Dim c As Control = btn.Parent
        While c IsNot Nothing
            If TypeOf c Is TabPage Then CType(c.Parent, TabControl).SelectedTab = CType(c, TabPage)
            c = c.Parent
        End While
        Application.DoEvents()
        btn.PerformClick()
    End Sub

    Private Shared Sub SelectRow(ByVal grd As DataGridView, ByVal sColumn As String, ByVal oValue As Object)
        For Each r As DataGridViewRow In grd.Rows
            If Convert.ToString(r.Cells(sColumn).Value) = Convert.ToString(oValue) Then
                grd.ClearSelection()
                r.Selected = True
                grd.CurrentCell = r.Cells(grd.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.Visible).Index)
                Return
            End If
        Next
        Throw New ArgumentException(sColumn & " = " & CStr(oValue) & " not in " & grd.Name)
    End Sub

    ''' <summary>
    ''' Answers the common dialogs (colour, open file) inside their modal loops: a colour dialog
    ''' gets Color, a file dialog gets FileName; both are confirmed.
    ''' </summary>
    Private Class CommonDialogAnswers
        Implements IDisposable

        Public Color As Color
        Public FileName As String
        Public Answered As Integer
        Private WithEvents m_Timer As New Timer With {.Interval = 200, .Enabled = True}

        Private Sub m_Timer_Tick(sender As Object, e As EventArgs) Handles m_Timer.Tick
            For Each frm As Form In Application.OpenForms.Cast(Of Form)().ToList()
                If frm.GetType().Name <> "DialogForm" OrElse Not frm.Visible Then Continue For
                Dim dlg As Object = frm.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm)
                Answered += 1
                If TypeOf dlg Is ColorDialog Then
                    ' Mono's colour dialog has no AcceptButton: its OK button is clicked.
                    CType(dlg, ColorDialog).Color = Color
                    CType(GetType(ColorDialog).GetField("okButton", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlg), Button).PerformClick()
                Else
                    frm.Controls.OfType(Of ComboBox)().First(Function(cb) cb.DropDownStyle = ComboBoxStyle.DropDown).Text = FileName
                    frm.AcceptButton.PerformClick()
                End If
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            m_Timer.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' frmFoodGroup as a long press on a group opens it: name and Active saved, the colour stored
    ''' for the user it was opened for (not the admin), and the Active change renumbers the
    ''' admin's group order per column.
    ''' </summary>
    <Fact>
    Public Sub FoodGroup_EditNameActiveAndColourOfItsUser()
        Using s As New BrabeLioSession, dlg As New CommonDialogAnswers With {.Color = Color.FromArgb(255, 10, 20, 30)}
            Dim GroupID As Decimal = AddGroup(s, "Pizzas", "Margherita")
            s.Execute("INSERT INTO tPerson (ID) VALUES (2); INSERT INTO tUser (ID, UserName, sPassword, sIDPassword, PersonID) VALUES (2, 'Waiter', '1111', '111', 2)")
            s.Execute("INSERT INTO tFoodGroupUser (FoodGroupID, UserID, iColumn, iOrder, iColor, iCatalogStyle) VALUES (@p0, 2, 1, 1, 0, @p1)", GroupID, CInt(g_eRunningStyle))
            s.Execute("INSERT INTO tFoodGroupUser (FoodGroupID, UserID, iColumn, iOrder, iColor, iCatalogStyle) VALUES (@p0, 1, 2, 7, 0, @p1)", GroupID, CInt(g_eRunningStyle))

            Using frm As frmFoodGroup = Open(New frmFoodGroup(GroupID, 2))
                Assert.Equal("Pizzas", frm.txtDescr.Text)
                Assert.False(frm.btnSave.Enabled)
                frm.txtDescr.Text = "Pizza"
                frm.chkbActive.Checked = False
                frm.btnSave.PerformClick()
                frm.btnColor.PerformClick()
            End Using

            Assert.Equal("Pizza", s.Scalar("SELECT Descr FROM tFoodGroup WHERE ID = @p0", GroupID))
            Assert.Equal(False, s.Scalar("SELECT bActive FROM tFoodGroup WHERE ID = @p0", GroupID))
            Assert.Equal(1, dlg.Answered)
            Assert.Equal(Color.FromArgb(255, 10, 20, 30).ToArgb(), CInt(s.Scalar("SELECT iColor FROM tFoodGroupUser WHERE FoodGroupID = @p0 AND UserID = 2", GroupID)))
            Assert.Equal(0, CInt(s.Scalar("SELECT iColor FROM tFoodGroupUser WHERE FoodGroupID = @p0 AND UserID = 1", GroupID)))
            ' The admin's layout is renumbered: its only group in column 2 becomes order 1.
            Assert.Equal(1, CInt(s.Scalar("SELECT iOrder FROM tFoodGroupUser WHERE FoodGroupID = @p0 AND UserID = 1", GroupID)))
        End Using
    End Sub

    ''' <summary>
    ''' frmFoodGroup's food list: a new food (with its DEFAULT variation, then frmFood), order up
    ''' and down, move and copy to another group (frmSelectFoodGroup), delete with renumbering.
    ''' </summary>
    <Fact>
    Public Sub FoodGroup_AddReorderMoveCopyAndDeleteFoods()
        Using s As New BrabeLioSession
            Dim GroupID As Decimal = AddGroup(s, "Pizzas", "Margherita", "Marinara")
            Dim OtherID As Decimal = AddGroup(s, "Pasta", "Carbonara")
            s.Execute("INSERT INTO tFoodLine (FoodID, dQty) VALUES (@p0, 2)", FoodID(s, "Marinara"))

            Using frm As frmFoodGroup = Open(New frmFoodGroup(GroupID, 1))
                Answer(Of frmFood)(Sub(f) f.Close())
                frm.btnAddFood.PerformClick()
                Dim NewID As Decimal = FoodID(s, "New Food")
                Assert.Equal(3, CInt(s.Scalar("SELECT iOrder FROM tFood WHERE ID = @p0", NewID)))
                Assert.Equal("DEFAULT", s.Scalar("SELECT Descr FROM tFoodVariation WHERE FoodID = @p0 AND VariationID IS NULL", NewID))
                Assert.Equal(3, frm.grdFood.Rows.Count)

                ' Marinara (2) goes up to 1, Margherita down to 2.
                SelectRow(frm.grdFood, "Descr", "Marinara")
                frm.btnMoveUp.PerformClick()
                Assert.Equal(1, CInt(s.Scalar("SELECT iOrder FROM tFood WHERE ID = @p0", FoodID(s, "Marinara"))))
                Assert.Equal(2, CInt(s.Scalar("SELECT iOrder FROM tFood WHERE ID = @p0", FoodID(s, "Margherita"))))
                SelectRow(frm.grdFood, "Descr", "Marinara")
                frm.btnMoveDown.PerformClick()
                Assert.Equal(2, CInt(s.Scalar("SELECT iOrder FROM tFood WHERE ID = @p0", FoodID(s, "Marinara"))))

                ' Copy Marinara into Pasta: a new food after Carbonara, with its line and variation.
                SelectRow(frm.grdFood, "Descr", "Marinara")
                Answer(Of frmSelectFoodGroup)(Sub(f)
                                                    SelectRow(f.grdFoodGroup, "ID", OtherID)
                                                    f.btnReturnSelected.PerformClick()
                                                End Sub)
                frm.btnCopyFood.PerformClick()
                Dim CopyID As Decimal = CDec(s.Scalar("SELECT ID FROM tFood WHERE Descr = 'Marinara' AND FoodGroupID = @p0", OtherID))
                Assert.Equal(2, CInt(s.Scalar("SELECT iOrder FROM tFood WHERE ID = @p0", CopyID)))
                Assert.Equal(2D, CDec(s.Scalar("SELECT dQty FROM tFoodLine WHERE FoodID = @p0", CopyID)))
                Assert.Equal(5D, CDec(s.Scalar("SELECT dPrice FROM tFoodVariation WHERE FoodID = @p0", CopyID)))

                ' Move Margherita (1) to Pasta: it goes last there, the rest of Pizzas closes up.
                SelectRow(frm.grdFood, "Descr", "Margherita")
                Answer(Of frmSelectFoodGroup)(Sub(f)
                                                    SelectRow(f.grdFoodGroup, "ID", OtherID)
                                                    f.btnReturnSelected.PerformClick()
                                                End Sub)
                frm.btnMoveToFoodGroup.PerformClick()
                Assert.Equal(OtherID, CDec(s.Scalar("SELECT FoodGroupID FROM tFood WHERE Descr = 'Margherita'")))
                Assert.Equal(3, CInt(s.Scalar("SELECT iOrder FROM tFood WHERE Descr = 'Margherita'")))
                Assert.Equal(1, CInt(s.Scalar("SELECT iOrder FROM tFood WHERE Descr = 'Marinara' AND FoodGroupID = @p0", GroupID)))

                ' Delete Marinara: New Food closes up to 1.
                SelectRow(frm.grdFood, "Descr", "Marinara")
                frm.btnDeleteFood.PerformClick()
                Assert.Equal(True, s.Scalar("SELECT IsDeleted FROM tFood WHERE Descr = 'Marinara' AND FoodGroupID = @p0", GroupID))
                Assert.Equal(1, CInt(s.Scalar("SELECT iOrder FROM tFood WHERE ID = @p0", NewID)))
                Assert.Equal(1, frm.grdFood.Rows.Count)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' The group cannot be deleted while orders are stored: the form says so and deletes nothing.
    ''' </summary>
    <Fact>
    Public Sub FoodGroup_DeleteRefusedWhileOrdersExist()
        Using s As New BrabeLioSession
            Dim GroupID As Decimal = AddGroup(s, "Pizzas", "Margherita")
            s.Execute("INSERT INTO tOrder (iStatus) VALUES (1)")
            Using frm As frmFoodGroup = Open(New frmFoodGroup(GroupID, 1))
                frm.btnDeleteGroup.PerformClick()
            End Using
            Assert.Contains("reset the machines totals", String.Join("|", s.Messages))
            Assert.Equal(False, s.Scalar("SELECT IsDeleted FROM tFoodGroup WHERE ID = @p0", GroupID))
        End Using
    End Sub

    ''' <summary>
    ''' The catalogue in edit mode (as Setup's switch puts it) and the catalogue button of a food.
    ''' </summary>
    Private Shared Function EditModeTile(ByVal s As BrabeLioSession, ByVal sFood As String) As ucItemFood
        s.Main._CatalogEditModeChange(True)
        Return s.Main._GetFoodControl(FoodID(s, sFood))
    End Function

    ''' <summary>
    ''' An edit-mode click on a food opens frmFood: name, number, metric, tax table, web flag
    ''' and front page are saved to tFood, and the tile shows the new name; a later edit
    ''' cancelled shows the saved name again. Its variations: the DEFAULT row must be edited
    ''' before another is added; then a second variation with its own price.
    ''' </summary>
    <Fact>
    Public Sub Food_EditMainDataAndVariations()
        Using s As New BrabeLioSession
            AddGroup(s, "Pizzas", "Margherita")
            Dim MetricID As Decimal = CDec(s.Scalar("INSERT INTO tMetric (Descr) VALUES ('Piece'); SELECT SCOPE_IDENTITY()"))
            Dim TaxID As Decimal = CDec(s.Scalar("INSERT INTO tTaxTable (Descr) VALUES ('Food 10%'); SELECT SCOPE_IDENTITY()"))
            s.Execute("INSERT INTO tVariation (Descr) VALUES ('Small'); INSERT INTO tVariation (Descr) VALUES ('Large')")
            Dim ID As Decimal = FoodID(s, "Margherita")
            Dim tile As ucItemFood = EditModeTile(s, "Margherita")
            Dim sAfterCancel As String = Nothing

            Answer(Of frmFood)(Sub(f)
                                     f.txtDescr.Text = "Margherita Special"
                                     f.txtsNo.Text = "12"
                                     f.cmbMetricID.SelectedIndex = f.cmbMetricID.Items.IndexOf("Piece")
                                     f.cmbTaxTableID.SelectedIndex = f.cmbTaxTableID.Items.IndexOf("Food 10%")
                                     f.chkIsForWeb.Checked = True
                                     f.cmbiFrontPageNo.Text = "3"
                                     f.btnSave.PerformClick()
                                     f.txtDescr.Text = "Margherita Royal"
                                     f.btnCancel.PerformClick()
                                     sAfterCancel = f.txtDescr.Text
                                     Press(f.btnEditVariation)
                                     f.Close()
                                 End Sub)
            Answer(Of frmFoodVariation)(Sub(f)
                                              ' Adding beside DEFAULT is refused.
                                              f.btnAdd.PerformClick()
                                              SelectRow(f.grdFoodVariation, "VariationID", "")
                                              f.lstVariationID.SelectedItem = "Small"
                                              f.txtdPrice.Value = 6.5D
                                              f.btnSave.PerformClick()
                                              f.btnAdd.PerformClick()
                                              f.lstVariationID.SelectedItem = "Large"
                                              f.txtdPrice.Value = 9D
                                              f.btnSave.PerformClick()
                                              f.Close()
                                          End Sub)
            ' The tile is clicked as when its group is open.
            GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tile, {EventArgs.Empty})

            Assert.Equal("Margherita Special", s.Scalar("SELECT Descr FROM tFood WHERE ID = @p0", ID))
            Assert.Equal("Margherita Special", sAfterCancel)
            Assert.Equal("12", s.Scalar("SELECT sNo FROM tFood WHERE ID = @p0", ID))
            Assert.Equal(MetricID, CDec(s.Scalar("SELECT MetricID FROM tFood WHERE ID = @p0", ID)))
            Assert.Equal(TaxID, CDec(s.Scalar("SELECT TaxTableID FROM tFood WHERE ID = @p0", ID)))
            Assert.Equal(True, s.Scalar("SELECT IsForWeb FROM tFood WHERE ID = @p0", ID))
            Assert.Equal(3, CInt(s.Scalar("SELECT iFrontPageNo FROM tFood WHERE ID = @p0", ID)))
            Assert.Equal("Margherita Special", tile._Descr)
            Assert.Contains("Please, select and edit the DEFAULT variation before adding a new one.", s.Messages)
            Assert.Equal(6.5D, CDec(s.Scalar("SELECT fv.dPrice FROM tFoodVariation fv JOIN tVariation v ON v.ID = fv.VariationID WHERE fv.FoodID = @p0 AND v.Descr = 'Small'", ID)))
            Assert.Equal(9D, CDec(s.Scalar("SELECT fv.dPrice FROM tFoodVariation fv JOIN tVariation v ON v.ID = fv.VariationID WHERE fv.FoodID = @p0 AND v.Descr = 'Large'", ID)))
            Assert.Equal(2, CInt(s.Scalar("SELECT COUNT(*) FROM tFoodVariation WHERE FoodID = @p0 AND IsDeleted = 0", ID)))
        End Using
    End Sub

    ''' <summary>
    ''' frmFood's Material tab: materials picked in the material picker (frmSelectMaterialMultiColumn, the default) become recipe lines with the
    ''' material's metric; one already on the food is not offered again; delete soft-deletes.
    ''' </summary>
    <Fact>
    Public Sub Food_Materials()
        Using s As New BrabeLioSession
            AddGroup(s, "Pizzas", "Margherita")
            Dim MetricID As Decimal = CDec(s.Scalar("INSERT INTO tMetric (Descr) VALUES ('Gram'); SELECT SCOPE_IDENTITY()"))
            For Each sMaterial As String In {"Cheese", "Tomato"}
                Dim MaterialID As Decimal = CDec(s.Scalar("INSERT INTO tMaterial (Descr) VALUES (@p0); SELECT SCOPE_IDENTITY()", sMaterial))
                s.Execute("INSERT INTO tMaterialMetric (MaterialID, MetricID) VALUES (@p0, @p1)", MaterialID, MetricID)
            Next
            Dim ID As Decimal = FoodID(s, "Margherita")
            Dim lOffered As New List(Of String)

            Using frm As frmFood = Open(New frmFood(ID, 0, Nothing))
                For Each sMaterial As String In {"Cheese", "Tomato"}
                    Answer(Of frmSelectMaterialMultiColumn)(Sub(f)
                                                       lOffered.Add(String.Join(",", f.UcMaterialList1._Children.Select(Function(c) c._Descr)))
                                                       f.UcMaterialList1._Children.First(Function(c) c._Descr = sMaterial).PerformClick()
                                                       f.btnReturnSelected.PerformClick()
                                                   End Sub)
                    Press(frm.btnAddMaterial)
                Next
                Assert.Equal({"Cheese,Tomato", "Tomato"}, lOffered)
                Assert.Equal(2, frm.grdMaterial.Rows.Count)
                Assert.Equal(MetricID, CDec(s.Scalar("SELECT l.MetricID FROM tFoodLine l JOIN tMaterial m ON m.ID = l.MaterialID WHERE l.FoodID = @p0 AND m.Descr = 'Tomato'", ID)))

                SelectRow(frm.grdMaterial, "MaterialDescr", "Cheese")
                s.Execute("UPDATE tFood SET IsDirty = 0 WHERE ID = @p0", ID)
                Press(frm.btnDeleteMaterial)
            End Using
            Assert.Equal(True, s.Scalar("SELECT l.IsDeleted FROM tFoodLine l JOIN tMaterial m ON m.ID = l.MaterialID WHERE l.FoodID = @p0 AND m.Descr = 'Cheese'", ID))
            Assert.Equal(True, s.Scalar("SELECT IsDirty FROM tFood WHERE ID = @p0", ID))
        End Using
    End Sub

    ''' <summary>
    ''' A food with two variations (Small, Large) in a new group; returns the food's ID.
    ''' </summary>
    Private Shared Function AddFoodWithVariations(ByVal s As BrabeLioSession) As Decimal
        AddGroup(s, "Pizzas", "Margherita")
        Dim ID As Decimal = FoodID(s, "Margherita")
        s.Execute("DELETE FROM tFoodVariation WHERE FoodID = @p0", ID)
        For Each sVariation As String In {"Small", "Large"}
            Dim VariationID As Decimal = CDec(s.Scalar("INSERT INTO tVariation (Descr) VALUES (@p0); SELECT SCOPE_IDENTITY()", sVariation))
            s.Execute("INSERT INTO tFoodVariation (Descr, FoodID, VariationID, dPrice, dQty, iPiece, sNo) VALUES ('', @p0, @p1, 5, 1, 1, '')", ID, VariationID)
        Next
        Return ID
    End Function

    Private Shared Function AddMaterial(ByVal s As BrabeLioSession, ByVal sMaterial As String) As Decimal
        Dim MetricID As Decimal = CDec(s.Scalar("INSERT INTO tMetric (Descr) VALUES ('Portion'); SELECT SCOPE_IDENTITY()"))
        Dim MaterialID As Decimal = CDec(s.Scalar("INSERT INTO tMaterial (Descr) VALUES (@p0); SELECT SCOPE_IDENTITY()", sMaterial))
        s.Execute("INSERT INTO tMaterialMetric (MaterialID, MetricID) VALUES (@p0, @p1)", MaterialID, MetricID)
        Return MaterialID
    End Function

    ''' <summary>
    ''' frmFood's Topping tab (frmTopping): a topping needs a material; then one with its price and
    ''' the same extra price for every variation (All Values, frmSelectPrice).
    ''' </summary>
    <Fact>
    Public Sub Food_ToppingsWithPricePerVariation()
        Using s As New BrabeLioSession
            Dim ID As Decimal = AddFoodWithVariations(s)
            Dim MaterialID As Decimal = AddMaterial(s, "Cheese")

            Using frm As frmFood = Open(New frmFood(ID, 0, Nothing))
                Answer(Of frmTopping)(Sub(f)
                                          f.btnAdd.PerformClick()
                                          f.btnSave.PerformClick()
                                          f.lstMaterialID.SelectedItem = "Cheese"
                                          f.txtdPrice.Value = 1.2D
                                          f.chkbForceQuestion.Checked = True
                                          f.btnSetVariationValues.PerformClick()
                                          f.btnSave.PerformClick()
                                          f.Close()
                                      End Sub)
                Answer(Of frmSelectPrice)(Sub(f)
                                              f.txtdPrice.Value = 0.5D
                                              f.btnReturnSelected.PerformClick()
                                          End Sub)
                Press(frm.btnEditTopping)
                Assert.Equal(1, frm.grdTopping.Rows.Count)
            End Using

            Assert.Contains("Please, select one of the materials.", s.Messages)
            Dim ToppingID As Decimal = CDec(s.Scalar("SELECT ID FROM tTopping WHERE FoodID = @p0 AND MaterialID = @p1 AND IsDeleted = 0", ID, MaterialID))
            Assert.Equal(1.2D, CDec(s.Scalar("SELECT dPrice FROM tTopping WHERE ID = @p0", ToppingID)))
            Assert.Equal(True, s.Scalar("SELECT bForceQuestion FROM tTopping WHERE ID = @p0", ToppingID))
            Assert.Equal(2, CInt(s.Scalar("SELECT COUNT(*) FROM tToppingVariation WHERE ToppingID = @p0 AND dPrice = 0.5", ToppingID)))
        End Using
    End Sub

    ''' <summary>
    ''' frmFood's picture (frmFoodPicture): from a file (the open dialog) and from the camera
    ''' (frmWebcam); each is stored in tFoodPicture as the food's only picture.
    ''' </summary>
    <Fact>
    Public Sub Food_PictureFromFileAndCamera()
        Using s As New BrabeLioSession, dlg As New CommonDialogAnswers
            AddGroup(s, "Pizzas", "Margherita")
            Dim ID As Decimal = FoodID(s, "Margherita")
            dlg.FileName = Path.Combine(Path.GetTempPath(), "catalogue_pizza.jpg")
            Using bmp As New Bitmap(300, 200)
                Graphics.FromImage(bmp).Clear(Color.Red)
                bmp.Save(dlg.FileName, Imaging.ImageFormat.Jpeg)
            End Using

            Using frm As frmFood = Open(New frmFood(ID, 0, Nothing))
                Answer(Of frmFoodPicture)(Sub(f)
                                              f.btnFileOpen.PerformClick()
                                              f.btnReturnSelected.PerformClick()
                                          End Sub)
                frm.btnPicture.PerformClick()
                Assert.Equal(1, dlg.Answered)
                Dim lFirst As Long = CLng(s.Scalar("SELECT ID FROM tFoodPicture WHERE FoodID = @p0", ID))

                Answer(Of frmFoodPicture)(Sub(f)
                                              f.btnWebcam.PerformClick()
                                              f.btnReturnSelected.PerformClick()
                                          End Sub)
                Answer(Of frmWebcam)(Sub(f) f.btnReturnSelected.PerformClick())
                frm.btnPicture.PerformClick()
                Assert.NotEqual(lFirst, CLng(s.Scalar("SELECT ID FROM tFoodPicture WHERE FoodID = @p0", ID)))
                Assert.NotNull(frm.pbFoodPicture.Image)
            End Using
            Assert.Equal(1, CInt(s.Scalar("SELECT COUNT(*) FROM tFoodPicture WHERE FoodID = @p0", ID)))
            Assert.True(CType(s.Scalar("SELECT sData FROM tFoodPicture WHERE FoodID = @p0", ID), Byte()).Length > 1000)
            Assert.Equal(Path.GetTempPath().TrimEnd(Path.DirectorySeparatorChar), s.Scalar("SELECT ParamValue FROM tParameter WHERE ParamName = 'food_image_default_path'"))
        End Using
    End Sub

    ''' <summary>
    ''' A picture is stored as its file holds it: the JPEG's end marker FF D9 is its last bytes,
    ''' with no zero byte after it.
    ''' </summary>
    <Fact>
    Public Sub Food_PictureStoredWithoutAnExtraByte()
        Using s As New BrabeLioSession, dlg As New CommonDialogAnswers
            AddGroup(s, "Pizzas", "Margherita")
            Dim ID As Decimal = FoodID(s, "Margherita")
            dlg.FileName = Path.Combine(Path.GetTempPath(), "catalogue_pizza_bytes.jpg")
            Using bmp As New Bitmap(300, 200)
                bmp.Save(dlg.FileName, Imaging.ImageFormat.Jpeg)
            End Using
            Using frm As frmFood = Open(New frmFood(ID, 0, Nothing))
                Answer(Of frmFoodPicture)(Sub(f)
                                              f.btnFileOpen.PerformClick()
                                              f.btnReturnSelected.PerformClick()
                                          End Sub)
                frm.btnPicture.PerformClick()
            End Using
            Dim aData As Byte() = CType(s.Scalar("SELECT sData FROM tFoodPicture WHERE FoodID = @p0", ID), Byte())
            Assert.Equal(New Byte() {&HFF, &HD9}, aData.Skip(aData.Length - 2).ToArray())
        End Using
    End Sub

    ''' <summary>
    ''' A file that is no picture, chosen after a picture, leaves the box empty: it paints.
    ''' </summary>
    <Fact>
    Public Sub FoodPicture_FileNotAPictureAfterAPicture_BoxEmpty()
        Using s As New BrabeLioSession, dlg As New CommonDialogAnswers
            dlg.FileName = Path.Combine(Path.GetTempPath(), "catalogue_pizza_first.jpg")
            Using bmp As New Bitmap(300, 200)
                bmp.Save(dlg.FileName, Imaging.ImageFormat.Jpeg)
            End Using
            Using frm As frmFoodPicture = Open(New frmFoodPicture())
                frm.btnFileOpen.PerformClick()
                Assert.NotNull(frm.pbBox.Image)
                dlg.FileName = Path.Combine(Path.GetTempPath(), "catalogue_not_a_picture.jpg")
                File.WriteAllText(dlg.FileName, "not a picture")
                frm.btnFileOpen.PerformClick()
                Assert.Equal(2, dlg.Answered)
                frm.pbBox.DrawToBitmap(New Bitmap(frm.pbBox.Width, frm.pbBox.Height), New Rectangle(0, 0, frm.pbBox.Width, frm.pbBox.Height))
                Assert.Null(frm.pbBox.Image)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' frmFood's Discount tab (frmFoodDiscount): a discount per order type; a type that already
    ''' has one is not offered again; no type chosen is refused; delete removes it.
    ''' </summary>
    <Fact>
    Public Sub Food_DiscountsPerOrderType()
        Using s As New BrabeLioSession
            AddGroup(s, "Pizzas", "Margherita")
            Dim ID As Decimal = FoodID(s, "Margherita")
            s.Execute("INSERT INTO tOrderType (Descr, iOrderDestination) VALUES ('Delivery', 1); INSERT INTO tOrderType (Descr, iOrderDestination) VALUES ('Take Away', 2)")
            Dim lOffered As New List(Of String)

            Using frm As frmFood = Open(New frmFood(ID, 0, Nothing))
                Answer(Of frmFoodDiscount)(Sub(f)
                                               f.cmbOrderTypeID.SelectedItem = "Delivery"
                                               f.txtdDiscount.Value = 10
                                               f.btnReturnSelected.PerformClick()
                                           End Sub)
                Press(frm.btnAddDiscount)
                Answer(Of frmFoodDiscount)(Sub(f)
                                               lOffered.AddRange(f.cmbOrderTypeID.Items.Cast(Of String)())
                                               f.cmbOrderTypeID.SelectedIndex = -1
                                               f.btnReturnSelected.PerformClick()
                                               f.btnCancel.PerformClick()
                                           End Sub)
                Press(frm.btnAddDiscount)
                Assert.Equal(1, frm.grdDiscount.Rows.Count)
                Assert.DoesNotContain("Delivery", lOffered)
                Assert.Contains("Take Away", lOffered)
                Assert.Contains("There are no Types Selected", s.Messages)
                Assert.Equal(10D, CDec(s.Scalar("SELECT d.dDiscount FROM tFoodDiscount d JOIN tOrderType t ON t.ID = d.OrderTypeID WHERE d.FoodID = @p0 AND t.Descr = 'Delivery'", ID)))

                frm.grdDiscount.Rows(0).Selected = True
                Press(frm.btnDeleteDiscount)
            End Using
            Assert.Equal(0, CInt(s.Scalar("SELECT COUNT(*) FROM tFoodDiscount WHERE FoodID = @p0", ID)))
        End Using
    End Sub

    ''' <summary>
    ''' Setup's edit-mode switch: on, the catalogue lists inactive groups and their foods; off, it
    ''' hides them again.
    ''' </summary>
    <Fact>
    Public Sub EditMode_OnAndOffFromSetup()
        Using s As New BrabeLioSession
            Dim GroupID As Decimal = AddGroup(s, "Desserts", "Tiramisu")
            s.Execute("UPDATE tFoodGroup SET bActive = 0 WHERE ID = @p0", GroupID)
            Using frm As frmSetup = Open(New frmSetup(s.Main))
                frm.chkCatalogEditMode.Checked = True
                Assert.True(g_bEditCatalogMode)
                Assert.NotNull(s.Main._GetFoodControl(FoodID(s, "Tiramisu")))
                frm.chkCatalogEditMode.Checked = False
            End Using
            Assert.False(g_bEditCatalogMode)
            Assert.Null(s.Main._GetFoodControl(FoodID(s, "Tiramisu")))
        End Using
    End Sub

    ''' <summary>
    ''' Setup's Cataloge Group: a new inactive group "New Group".
    ''' </summary>
    <Fact>
    Public Sub NewGroupFromSetup()
        Using s As New BrabeLioSession
            Using frm As frmSetup = Open(New frmSetup(s.Main))
                Press(frm.btnCatalogeGroup)
            End Using
            Assert.Equal(False, s.Scalar("SELECT bActive FROM tFoodGroup WHERE Descr = 'New Group' AND IsDeleted = 0"))
        End Using
    End Sub

    ''' <summary>
    ''' The logo held down opens the catalogue tables (frmDB); a short click opens nothing.
    ''' </summary>
    <Fact>
    Public Sub Logo_HeldOpensCatalogueTables()
        Using s As New BrabeLioSession
            Dim iOpened As Integer = 0
            Answer(Of frmDB)(Sub(f)
                                 iOpened += 1
                                 f.btnExit.PerformClick()
                             End Sub)
            Dim OnMouseDown As MethodInfo = GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance)
            Dim OnClick As MethodInfo = GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance)
            OnMouseDown.Invoke(s.Main.btnLogo, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
            OnClick.Invoke(s.Main.btnLogo, {EventArgs.Empty})
            Application.DoEvents()
            Assert.Equal(0, iOpened)
            OnMouseDown.Invoke(s.Main.btnLogo, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
            Threading.Thread.Sleep(3100)
            OnClick.Invoke(s.Main.btnLogo, {EventArgs.Empty})
            Assert.Equal(1, iOpened)
        End Using
    End Sub

    ''' <summary>
    ''' Quantities (frmFoodAvailable, as the main window's Quantities button opens it), Availability
    ''' tab: a web group's foods listed with their state; a click toggles availability, the dish
    ''' button the dish of the day, each marking the food to be saved.
    ''' </summary>
    <Fact>
    Public Sub TodaysAvailabilityAndDishOfDay()
        Using s As New BrabeLioSession
            Dim GroupID As Decimal = AddGroup(s, "Pizzas", "Margherita", "Marinara")
            s.Execute("UPDATE tFoodGroup SET IsForWeb = 1 WHERE ID = @p0; UPDATE tFood SET IsAvailable = 1 WHERE FoodGroupID = @p0", GroupID)
            Using frm As frmFoodAvailable = Open(New frmFoodAvailable())
                frm.TabControl1.SelectedIndex = 1
                frm.cmbFoodGroup.SelectedItem = "Pizzas"
                Assert.Equal(2, frm.UcFoodAvailability1._Count)
                Dim item As ucItemFoodAvailability = frm.UcFoodAvailability1._Children.First(Function(c) c.m_Descr = "Marinara" OrElse c.Text = "Marinara")
                Assert.True(item._IsAvailable)
                item.PerformClick()
                item._btnIsDishOfDay.PerformClick()
                Assert.False(item._IsAvailable)
                Assert.True(item._IsDishOfDay)
                Assert.True(item._bDirty)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Quantities, Availability tab: after the control is widened, each dish button still sits one
    ''' distance right of its food.
    ''' </summary>
    <Fact>
    Public Sub TodaysAvailability_DishButtonsFollowAWiderList()
        Using s As New BrabeLioSession
            Dim GroupID As Decimal = AddGroup(s, "Pizzas", "Margherita")
            s.Execute("UPDATE tFoodGroup SET IsForWeb = 1 WHERE ID = @p0", GroupID)
            Using frm As frmFoodAvailable = Open(New frmFoodAvailable())
                frm.TabControl1.SelectedIndex = 1
                frm.cmbFoodGroup.SelectedItem = "Pizzas"
                frm.Width += 100
                Application.DoEvents()
                Dim item As ucItemFoodAvailability = frm.UcFoodAvailability1._Children.Single()
                Assert.Equal(item.Right + frm.UcFoodAvailability1._ControlDistance, item._btnIsDishOfDay.Left)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Quantities opens again after the group last chosen left the web (the combo then has fewer
    ''' groups), on the Availability tab as with no quantity items.
    ''' </summary>
    <Fact>
    Public Sub TodaysAvailability_OpensAfterTheLastGroupLeftTheWeb()
        Using s As New BrabeLioSession
            Dim GroupID As Decimal = AddGroup(s, "Pizzas", "Margherita")
            s.Execute("UPDATE tFoodGroup SET IsForWeb = 1 WHERE ID = @p0", GroupID)
            Using frm As frmFoodAvailable = Open(New frmFoodAvailable())
                frm.cmbFoodGroup.SelectedItem = "Pizzas"
            End Using
            s.Execute("UPDATE tFoodGroup SET IsForWeb = 0 WHERE ID = @p0", GroupID)
            Using frm As frmFoodAvailable = Open(New frmFoodAvailable())
                Assert.Equal(1, frm.TabControl1.SelectedIndex)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Setup's Make All Products Available: every unavailable food becomes available.
    ''' </summary>
    <Fact>
    Public Sub MakeAllProductsAvailable()
        Using s As New BrabeLioSession
            AddGroup(s, "Pizzas", "Margherita", "Marinara")
            s.Execute("UPDATE tFood SET IsAvailable = 0")
            Using frm As frmSetup = Open(New frmSetup(s.Main))
                Press(frm.btnAllAvailable)
            End Using
            Assert.Equal(0, CInt(s.Scalar("SELECT COUNT(*) FROM tFood WHERE IsAvailable = 0")))
        End Using
    End Sub

    ''' <summary>
    ''' frmFoodGroup's Add VAT (frmSelectTaxTable) sets the tax table of every food of the group, and
    ''' only of that group. (The VAT-percentage button is hidden: frmFood keeps dVAT at 0.)
    ''' </summary>
    <Fact>
    Public Sub FoodGroup_TaxTableForEveryFood()
        Using s As New BrabeLioSession
            Dim GroupID As Decimal = AddGroup(s, "Pizzas", "Margherita", "Marinara")
            AddGroup(s, "Pasta", "Carbonara")
            Dim TaxID As Decimal = CDec(s.Scalar("INSERT INTO tTaxTable (Descr) VALUES ('Food 10%'); SELECT SCOPE_IDENTITY()"))
            Using frm As frmFoodGroup = Open(New frmFoodGroup(GroupID, 1))
                Answer(Of frmSelectTaxTable)(Sub(f)
                                                 f._SelectedID = TaxID
                                                 f.Close()
                                             End Sub)
                frm.btnAddVATTable.PerformClick()
            End Using
            Assert.Equal(2, CInt(s.Scalar("SELECT COUNT(*) FROM tFood WHERE FoodGroupID = @p0 AND TaxTableID = @p1", GroupID, TaxID)))
            Assert.Equal(DBNull.Value, s.Scalar("SELECT TaxTableID FROM tFood WHERE Descr = 'Carbonara'"))
        End Using
    End Sub

    ''' <summary>
    ''' The catalogue tables (frmDB): a new metric, a name already there refused, a used metric not
    ''' deleted; a new variation, and an edit of its name too long for the column shows the error.
    ''' </summary>
    <Fact>
    Public Sub CatalogueTables_MetricsAndVariations()
        Using s As New BrabeLioSession
            AddMaterial(s, "Cheese")
            Using frm As frmDB = Open(New frmDB())
                Answer(Of frmMetric)(Sub(f)
                                         f.btnAdd.PerformClick()
                                         f.txtDescr.Text = "Kilo"
                                         f.btnSave.PerformClick()
                                         f.btnAdd.PerformClick()
                                         f.txtDescr.Text = "kilo"
                                         f.btnSave.PerformClick()
                                         SelectRow(f.grdMetric, "Descr", "Portion")
                                         f.btnDelete.PerformClick()
                                         f.btnClose.PerformClick()
                                     End Sub)
                frm.btnMetric.PerformClick()
                Answer(Of frmVariation)(Sub(f)
                                            f.btnAdd.PerformClick()
                                            f.txtDescr.Text = "Family"
                                            f.btnSave.PerformClick()
                                            SelectRow(f.grdVariation, "Descr", "Family")
                                            f.txtDescr.Text = New String("F"c, 201)
                                            f.btnSave.PerformClick()
                                            f.btnClose.PerformClick()
                                        End Sub)
                frm.btnVariation.PerformClick()
            End Using
            Assert.Equal(1, CInt(s.Scalar("SELECT COUNT(*) FROM tMetric WHERE UPPER(Descr) = 'KILO' AND IsDeleted = 0")))
            Assert.Equal(False, s.Scalar("SELECT IsDeleted FROM tMetric WHERE Descr = 'Portion'"))
            Assert.Equal(1, CInt(s.Scalar("SELECT COUNT(*) FROM tVariation WHERE Descr = 'Family' AND IsDeleted = 0")))
            Assert.Contains(s.Messages, Function(m) m.StartsWith("value too long for type character varying(200)"))
        End Using
    End Sub

    ''' <summary>
    ''' Add New then Cancel in a food's variations and toppings (frmFood) and the materials (frmDB):
    ''' the next edit of a row and Save update that row and add none.
    ''' </summary>
    <Fact>
    Public Sub CatalogueLists_AddNewCancelThenEditUpdatesTheRow()
        Using s As New BrabeLioSession
            Dim ID As Decimal = AddFoodWithVariations(s)
            Dim CheeseID As Decimal = AddMaterial(s, "Cheese")
            AddMaterial(s, "Tomato")
            s.Execute("INSERT INTO tTopping (FoodID, MaterialID, MetricID, dQty, dPrice) SELECT @p0, MaterialID, MetricID, 1, 1 FROM tMaterialMetric", ID)

            Using frm As frmFood = Open(New frmFood(ID, 0, Nothing))
                Answer(Of frmFoodVariation)(Sub(f) SetupTests.AddNewCancelThenEdit(f, f.grdFoodVariation, "VariationDescr", "Small", Sub() f.txtdPrice.Value = 6D))
                Press(frm.btnEditVariation)
                Answer(Of frmTopping)(Sub(f) SetupTests.AddNewCancelThenEdit(f, f.grdTopping, "MaterialDescr", "Cheese", Sub() f.txtdPrice.Value = 2D))
                Press(frm.btnEditTopping)
            End Using
            Using frm As frmDB = Open(New frmDB())
                Answer(Of frmMaterial)(Sub(f) SetupTests.AddNewCancelThenEdit(f, f.grdMaterial, "Descr", "Cheese", Sub() f.txtDescr.Text = "Mozzarella"))
                frm.btnMaterial.PerformClick()
            End Using

            Assert.Equal(6D, CDec(s.Scalar("SELECT fv.dPrice FROM tFoodVariation fv JOIN tVariation v ON v.ID = fv.VariationID WHERE fv.FoodID = @p0 AND v.Descr = 'Small'", ID)))
            Assert.Equal(2, CInt(s.Scalar("SELECT COUNT(*) FROM tFoodVariation WHERE FoodID = @p0 AND IsDeleted = 0", ID)))
            Assert.Equal(2D, CDec(s.Scalar("SELECT dPrice FROM tTopping WHERE FoodID = @p0 AND MaterialID = @p1", ID, CheeseID)))
            Assert.Equal(2, CInt(s.Scalar("SELECT COUNT(*) FROM tTopping WHERE FoodID = @p0 AND IsDeleted = 0", ID)))
            Assert.Equal("Mozzarella", s.Scalar("SELECT Descr FROM tMaterial WHERE ID = @p0", CheeseID))
            Assert.Equal(2, CInt(s.Scalar("SELECT COUNT(*) FROM tMaterial WHERE IsDeleted = 0")))
        End Using
    End Sub

    ''' <summary>
    ''' frmFoodVariation over a food with no price row: Add, Cancel, then Delete with nothing to
    ''' delete leave the form working.
    ''' </summary>
    <Fact>
    Public Sub FoodVariation_DeleteWithNoRow_DoesNothing()
        Using s As New BrabeLioSession
            AddGroup(s, "Pizzas", "Margherita")
            Dim ID As Decimal = FoodID(s, "Margherita")
            s.Execute("DELETE FROM tFoodVariation WHERE FoodID = @p0", ID)

            Using frm As frmFood = Open(New frmFood(ID, 0, Nothing))
                Answer(Of frmFoodVariation)(Sub(f)
                                                 For Each btn As Button In {f.btnAdd, f.btnCancel, f.btnDelete, f.btnClose}
                                                     btn.PerformClick()
                                                 Next
                                             End Sub)
                Press(frm.btnEditVariation)
            End Using
            Assert.Equal(0, CInt(s.Scalar("SELECT COUNT(*) FROM tFoodVariation WHERE FoodID = @p0", ID)))
        End Using
    End Sub

    ''' <summary>
    ''' frmFoodGroup's Add Bundle Item: a new bundle food opens in frmBundle (name and price saved; a
    ''' later edit cancelled shows the saved name again); Add Food Range opens frmBundleDetail,
    ''' where a group's food variation joins the range once (adding it again changes nothing).
    ''' </summary>
    <Fact>
    Public Sub Bundle_WithItsRange()
        Using s As New BrabeLioSession
            Dim GroupID As Decimal = AddGroup(s, "Pizzas", "Margherita")
            Dim VariationID As Decimal = CDec(s.Scalar("SELECT ID FROM tFoodVariation WHERE FoodID = @p0", FoodID(s, "Margherita")))
            Dim sAfterCancel As String = Nothing
            Using frm As frmFoodGroup = Open(New frmFoodGroup(GroupID, 1))
                Answer(Of frmBundle)(Sub(f)
                                         f.txtDescr.Text = "Pizza Menu"
                                         f.txtdPrice.Value = 12
                                         f.btnSave.PerformClick()
                                         f.txtDescr.Text = "Pasta Menu"
                                         f.btnCancel.PerformClick()
                                         sAfterCancel = f.txtDescr.Text
                                         Press(f.btnAddMaterial)
                                         f.Close()
                                     End Sub)
                Answer(Of frmBundleDetail)(Sub(f)
                                               f.cmbFoodGroup.SelectedItem = "Pizzas"
                                               SelectRow(f.grdFood, "FoodDescr", "Margherita")
                                               f.btnAddSelectedFood.PerformClick()
                                               f.btnAddSelectedFood.PerformClick()
                                               f.chkbFreeToppings.Checked = True
                                               f.btnClose.PerformClick()
                                           End Sub)
                frm.btnAddBundle.PerformClick()
            End Using
            Assert.Equal("Pizza Menu", sAfterCancel)
            Dim BundleID As Decimal = FoodID(s, "Pizza Menu")
            Assert.Equal(CInt(ucItemFood.enumFoodType.Bundle), CInt(s.Scalar("SELECT iType FROM tFood WHERE ID = @p0", BundleID)))
            Assert.Equal(12D, CDec(s.Scalar("SELECT dPrice FROM tFoodVariation WHERE FoodID = @p0", BundleID)))
            Dim RangeID As Decimal = CDec(s.Scalar("SELECT ID FROM tFoodBundle WHERE FoodID = @p0 AND IsDeleted = 0", BundleID))
            Assert.Equal(True, s.Scalar("SELECT bFreeToppings FROM tFoodBundle WHERE ID = @p0", RangeID))
            Assert.Equal(1, CInt(s.Scalar("SELECT COUNT(*) FROM tFoodBundleDetail WHERE FoodBundleID = @p0 AND IsDeleted = 0", RangeID)))
            Assert.Equal(VariationID, CDec(s.Scalar("SELECT FoodVariationID FROM tFoodBundleDetail WHERE FoodBundleID = @p0", RangeID)))
        End Using
    End Sub

    ''' <summary>
    ''' frmFoodGroup's Add Variation to All Foods (frmMultiVariationAdd) gives every food of the
    ''' group the variation and its price; a topping then lacking a price for some variation
    ''' opens the cross-check (frmCrossCheckToppingVariation), whose Process gives it one.
    ''' </summary>
    <Fact>
    Public Sub FoodGroup_VariationForEveryFoodAndToppingCrossCheck()
        Using s As New BrabeLioSession
            Dim ID As Decimal = AddFoodWithVariations(s)
            Dim GroupID As Decimal = CDec(s.Scalar("SELECT FoodGroupID FROM tFood WHERE ID = @p0", ID))
            Dim MaterialID As Decimal = AddMaterial(s, "Cheese")
            Dim ToppingID As Decimal = CDec(s.Scalar("INSERT INTO tTopping (FoodID, MaterialID, dQty, dPrice) VALUES (@p0, @p1, 1, 1); SELECT SCOPE_IDENTITY()", ID, MaterialID))
            s.Execute("INSERT INTO tToppingVariation (ToppingID, VariationID, dPrice) SELECT @p0, VariationID, 0.5 FROM tFoodVariation WHERE FoodID = @p1", ToppingID, ID)
            s.Execute("INSERT INTO tVariation (Descr) VALUES ('Family')")
            Dim bCrossCheck As Boolean = False

            Using frm As frmFoodGroup = Open(New frmFoodGroup(GroupID, 1))
                Answer(Of frmMultiVariationAdd)(Sub(f)
                                                    f.lstVariationID.SelectedItem = "Family"
                                                    f.txtdPrice.Value = 15
                                                    f.btnAdd.PerformClick()
                                                    f.btnClose.PerformClick()
                                                End Sub)
                Answer(Of frmCrossCheckToppingVariation)(Sub(f)
                                                             bCrossCheck = True
                                                             SelectRow(f.grdMaterial, "Descr", "Cheese")
                                                             ' The wizard, left at once, lists Cheese's lacking variation again.
                                                             Answer(Of frmToppingVariationWiz1)(Sub(w) w.btnCancel.PerformClick())
                                                             f.btnWizard.PerformClick()
                                                             Assert.Equal(1, f.grdMaterialDetail.Rows.Count)
                                                             f.txtdPrice.Value = 0.7D
                                                             f.btnProcess.PerformClick()
                                                             f.btnClose.PerformClick()
                                                         End Sub)
                frm.btnAddFoodVariation.PerformClick()
            End Using
            Assert.Equal(15D, CDec(s.Scalar("SELECT fv.dPrice FROM tFoodVariation fv JOIN tVariation v ON v.ID = fv.VariationID WHERE fv.FoodID = @p0 AND v.Descr = 'Family'", ID)))
            Assert.True(bCrossCheck)
            Assert.Equal(0.7D, CDec(s.Scalar("SELECT tv.dPrice FROM tToppingVariation tv JOIN tVariation v ON v.ID = tv.VariationID WHERE tv.ToppingID = @p0 AND v.Descr = 'Family'", ToppingID)))
            Assert.Equal(2, CInt(s.Scalar("SELECT COUNT(*) FROM tToppingVariation WHERE ToppingID = @p0 AND dPrice = 0.5", ToppingID)))
        End Using
    End Sub

    ''' <summary>
    ''' Setup's Fix Topping Variation Links Wizard: step 1 (group and variation; Next refuses to
    ''' go on without them), step 2 (the foods lacking it), step 3 (one price per material) give
    ''' the topping its price for that variation and mark the food for the web.
    ''' </summary>
    <Fact>
    Public Sub ToppingVariationWizard_PricesTheMissingVariation()
        Using s As New BrabeLioSession
            Dim ID As Decimal = AddFoodWithVariations(s)
            Dim ToppingID As Decimal = CDec(s.Scalar("INSERT INTO tTopping (FoodID, MaterialID, dQty, dPrice) VALUES (@p0, @p1, 1, 1); SELECT SCOPE_IDENTITY()", ID, AddMaterial(s, "Cheese")))
            s.Execute("INSERT INTO tToppingVariation (ToppingID, VariationID, dPrice) SELECT @p0, ID, 0.5 FROM tVariation WHERE Descr = 'Small'", ToppingID)
            s.Execute("UPDATE tFood SET IsDirty = 0")
            Dim bStayed As Boolean = False

            Using frm As frmSetup = Open(New frmSetup(s.Main))
                Answer(Of frmToppingVariationWiz1)(Sub(f)
                                                       f.btnNext.PerformClick()
                                                       bStayed = f.Visible
                                                       f.cmbSelectedGroup.SelectedItem = "Pizzas"
                                                       f.cmbSelectedVariation.SelectedItem = "Large"
                                                       f.btnNext.PerformClick()
                                                   End Sub)
                Answer(Of frmToppingVariationWiz2)(Sub(f)
                                                       Assert.Equal(1, f.grdMaterialDetail.Rows.Count)
                                                       f.chkAllFoods.Checked = True
                                                       f.btnNext.PerformClick()
                                                   End Sub)
                Answer(Of frmToppingVariationWiz3)(Sub(f)
                                                       SelectRow(f.grdMaterial, "Descr", "Cheese")
                                                       f.txtdPrice.Value = 0.8D
                                                       f.btnSetValue.PerformClick()
                                                       f.btnNext.PerformClick()
                                                   End Sub)
                Press(frm.btnFixToppingVariationLinksWizard)
            End Using
            Assert.True(bStayed)
            Assert.Equal(0.8D, CDec(s.Scalar("SELECT tv.dPrice FROM tToppingVariation tv JOIN tVariation v ON v.ID = tv.VariationID WHERE tv.ToppingID = @p0 AND v.Descr = 'Large'", ToppingID)))
            Assert.Equal(True, s.Scalar("SELECT IsDirty FROM tFood WHERE ID = @p0", ID))
        End Using
    End Sub

    ''' <summary>
    ''' Quantities, Quantity tab: a click on a food opens frmFoodAvailableSetQty with its recent
    ''' increments; a typed amount (refused while 0) is added to today's quantity, and Accept
    ''' stores it with the increment kept for next time.
    ''' </summary>
    <Fact>
    Public Sub TodaysQuantity_AddedFromTheQuantityDialog()
        Using s As New BrabeLioSession
            AddGroup(s, "Pizzas", "Margherita")
            Dim ID As Decimal = FoodID(s, "Margherita")
            s.Execute("UPDATE tFood SET hasQtyAvailability = 1, dAvailableQty = 2 WHERE ID = @p0", ID)
            s.Execute("INSERT INTO tFoodAvailableFreq (FoodID, iType, iFactor, dQty, dtDate) VALUES (@p0, 0, 0, 4, @p1)", ID, Date.Now.AddDays(-1))
            Dim lSeen As New List(Of String)

            Using frm As frmFoodAvailable = Open(New frmFoodAvailable())
                Dim item As ucItemFoodQtyAvailability = frm.UcFoodQtyAvailability1._Children.Single()
                Answer(Of frmFoodAvailableSetQty)(Sub(f)
                                                      lSeen.Add(f.Button2.Text & "|" & f.Button3.Visible.ToString & "|" & f.Button5.Enabled.ToString)
                                                      f.txtdPrice.Value = 5
                                                      f.Button5.PerformClick()
                                                  End Sub)
                item.PerformClick()
                Assert.Equal("7", item._QtyLabel.Text)
                frm.btnAcceptChanges.PerformClick()
            End Using
            Assert.Equal({"+4|False|False"}, lSeen)
            Assert.Equal(7D, CDec(s.Scalar("SELECT dAvailableQty FROM tFood WHERE ID = @p0", ID)))
            Assert.Equal(5D, CDec(s.Scalar("SELECT dQty FROM tFoodAvailableFreq WHERE FoodID = @p0 ORDER BY dtDate DESC", ID)))
            Assert.Empty(s.Messages)
        End Using
    End Sub

    ''' <summary>
    ''' In edit mode a group dragged into the empty next column is stored in the layout of the
    ''' user logged on (Util, Select User), which the catalogue shows him; the admin's stays.
    ''' </summary>
    <Fact>
    Public Sub DraggedGroup_StoredInTheLayoutOfTheUserLoggedOn()
        Using s As New BrabeLioSession
            Dim GroupID As Decimal = AddGroup(s, "Pizzas", "Margherita")
            s.Execute("INSERT INTO tPerson (ID) VALUES (2); INSERT INTO tUser (ID, UserName, sPassword, sIDPassword, PersonID) VALUES (2, 'Waiter', '1111', '111', 2)")
            ' The running program learns of the new user as after Setup's Users (the Util bar's rights
            ' read it when the window manager activates the bar late, after Select User).
            s.Main.LoadUsers()
            For Each UserID As Integer In {1, 2}
                s.Execute("INSERT INTO tFoodGroupUser (FoodGroupID, UserID, iColumn, iOrder, iColor, iCatalogStyle) VALUES (@p0, @p1, 1, 1, 0, @p2)", GroupID, UserID, CInt(g_eRunningStyle))
            Next
            s.Main.btnUtil.PerformClick()
            s.Answer(Of frmPasswordSelectUser)(Sub(f) BrabeLioSession.TypeCode(f, "111"))
            s.Main._UtilForm.btnSelectUser.PerformClick()
            Dim btn As ucItemFood = EditModeTile(s, "Margherita")._ParentGroupList._ParentItem

            ' Held on the group button, moved into the second column past the drag distance, let go.
            Dim OnMouse As Func(Of String, MethodInfo) = Function(sName) GetType(Control).GetMethod(sName, BindingFlags.NonPublic Or BindingFlags.Instance)
            Cursor.Position = btn.PointToScreen(New Point(btn.Width \ 2, btn.Height \ 2))
            OnMouse("OnMouseDown").Invoke(btn, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
            Cursor.Position = s.Main.PointToScreen(New Point(s.Main._ParentButtonWidth + s.Main._ChildButtonWidth + 20, btn.Height * 3))
            Dim sw As Stopwatch = Stopwatch.StartNew()
            While sw.ElapsedMilliseconds < 1100
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            End While
            OnMouse("OnMouseUp").Invoke(btn, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})

            Assert.Equal(2, CInt(s.Scalar("SELECT iColumn FROM tFoodGroupUser WHERE FoodGroupID = @p0 AND UserID = 2", GroupID)))
            Assert.Equal(1, CInt(s.Scalar("SELECT iColumn FROM tFoodGroupUser WHERE FoodGroupID = @p0 AND UserID = 1", GroupID)))
            Assert.Equal(2, CInt(s.Scalar("SELECT COUNT(*) FROM tFoodGroupUser WHERE FoodGroupID = @p0", GroupID)))
        End Using
    End Sub

    ''' <summary>
    ''' frmFoodGroup's Add Topping to All Foods (frmMultiToppingAdd): no material chosen is refused;
    ''' then every food of the group gets the topping, with the extra price for each variation it
    ''' has (All Variations, frmSelectPrice).
    ''' </summary>
    <Fact>
    Public Sub FoodGroup_ToppingForEveryFood()
        Using s As New BrabeLioSession
            Dim ID As Decimal = AddFoodWithVariations(s)
            Dim GroupID As Decimal = CDec(s.Scalar("SELECT FoodGroupID FROM tFood WHERE ID = @p0", ID))
            s.Execute("INSERT INTO tFood (Descr, FoodGroupID, bActive, iOrder, sNo) VALUES ('Marinara', @p0, 1, 2, '')", GroupID)
            ' Marinara's cheese topping was deleted earlier: it gets a new one.
            s.Execute("INSERT INTO tTopping (FoodID, MaterialID, dQty, dPrice, bForceQuestion, IsDeleted) SELECT ID, @p0, 1, 1, 0, 1 FROM tFood WHERE Descr = 'Marinara'", AddMaterial(s, "Cheese"))

            Using frm As frmFoodGroup = Open(New frmFoodGroup(GroupID, 1))
                Answer(Of frmMultiToppingAdd)(Sub(f)
                                                  f.btnAdd.PerformClick()
                                                  f.lstMaterialID.SelectedItem = "Cheese"
                                                  f.txtdPrice.Value = 1.5D
                                                  f.btnSetVariationValues.PerformClick()
                                                  f.btnAdd.PerformClick()
                                                  f.btnClose.PerformClick()
                                              End Sub)
                Answer(Of frmSelectPrice)(Sub(f)
                                              f.txtdPrice.Value = 0.5D
                                              f.btnReturnSelected.PerformClick()
                                          End Sub)
                Press(frm.btnMultiAddTopping)
            End Using
            Assert.Contains("Please, select one of the materials.", s.Messages)
            Assert.Equal(2, CInt(s.Scalar("SELECT COUNT(*) FROM tTopping t JOIN tFood f ON f.ID = t.FoodID WHERE f.FoodGroupID = @p0 AND t.dPrice = 1.5 AND t.IsDeleted = 0", GroupID)))
            Assert.Equal(2, CInt(s.Scalar("SELECT COUNT(*) FROM tToppingVariation tv JOIN tTopping t ON t.ID = tv.ToppingID WHERE t.FoodID = @p0 AND tv.dPrice = 0.5", ID)))
        End Using
    End Sub

End Class
