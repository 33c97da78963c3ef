Imports System.IO
Imports System.Linq
Imports System.Xml.Linq
Imports Xunit
Imports XTools

''' <summary>
''' The shared settings file: what one program saves, the next one reads.
''' </summary>
Public Class AppSettingsTests

    <Fact>
    Public Sub SavedValueIsReadBackByANewInstance_UnknownKeyIsNothing()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".config")
        Try
            Dim objFirst As New clsAppSettings(sFile, True)
            objFirst.ForceUpdate(New clsAppSetting("connection String", "Data Source=127.0.0.1,1433;Initial Catalog=BrabeLio"))
            objFirst.Save()

            Dim objSecond As New clsAppSettings(sFile, True)
            Assert.Equal("Data Source=127.0.0.1,1433;Initial Catalog=BrabeLio", objSecond.Item("connection String").Value)
            Assert.Null(objSecond.Item("Modem Log Mode"))

            clsAppSettings._Filename = sFile
            Assert.Equal("Data Source=127.0.0.1,1433;Initial Catalog=BrabeLio", clsAppSettings.GetKeyValueFromConfig("connection String", ""))
        Finally
            File.Delete(sFile)
        End Try
    End Sub

End Class

''' <summary>
''' The print preview: a report stream shown and exported to Excel through the form's own button.
''' </summary>
<Collection("Forms")>
Public Class PrintPreviewMulty20Tests

    <Fact>
    Public Sub ExcelButton_WritesTheReportCellsToTheChosenFile()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xls")
        Dim sStream As String = "!HEADER,Item,W0200,Qty,W0060~@ZPizzas~Margherita|2~Salami|3~"
        Try
            Using frm As New PrintPreviewMulty20(sStream, "", "", 600, "", "Custom", False, 969, 710)
                frm.Show()
                Application.DoEvents()
                Dim btnExcel As ToolStripItem = frm.Controls.OfType(Of ToolStrip)().First().Items("btnExcel")

                ' The save dialog is answered from a timer that runs inside its modal loop.
                Dim tmr As New Timer With {.Interval = 300}
                AddHandler tmr.Tick, Sub()
                                         Dim dlg As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f IsNot frm AndAlso f.AcceptButton IsNot Nothing)
                                         If dlg Is Nothing Then Return
                                         tmr.Stop()
                                         dlg.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = sFile
                                         dlg.AcceptButton.PerformClick()
                                     End Sub
                tmr.Start()
                btnExcel.PerformClick()
                tmr.Dispose()
            End Using

            Dim ns As XNamespace = "urn:schemas-microsoft-com:office:spreadsheet"
            Dim rows = XDocument.Load(sFile).Descendants(ns + "Row").Select(Function(r) String.Join("|", r.Descendants(ns + "Data").Select(Function(d) d.Value))).ToList()
            Assert.Equal({" Pizzas", "Item|Qty", "Margherita|2", "Salami|3"}, rows)
        Finally
            File.Delete(sFile)
        End Try
    End Sub

End Class
