Imports System.IO
Imports System.Linq
Imports System.Text.RegularExpressions
Imports System.Xml.Linq
Imports Xunit
Imports XTools
Imports XToolsExample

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
''' The print preview through the example program's report (006_XTools/example): a header, three food
''' groups as sub-headers (the second and third open new pages), detail lines and their sub-totals.
''' Prints go to the CUPS PDF queue and are read back with pdftotext and pdfinfo.
''' </summary>
<Collection("Forms")>
Public Class PrintPreviewMulty20Tests

    <Fact>
    Public Sub Preview_ShowsTheReportOnThreePages()
        Using frm As PrintPreviewMulty20 = g_NewSalesReport("Custom", False, 969, 710)
            Assert.Equal(3, ShowRendered(frm))
        End Using
    End Sub

    <Fact>
    Public Sub Print_LandscapeOnACustomPaper_ReachesThePdfQueue()
        Dim dtStart As Date = Now
        Using frm As PrintPreviewMulty20 = g_NewSalesReport("Custom", True, 800, 600)
            ShowRendered(frm)
            PrintNow(frm)
        End Using
        Dim sPdf As String = PrintedPdf(dtStart)
        Try
            ' 6 x 8 inches turned: 576 x 432 points on each page.
            Assert.Equal({"576 x 432", "576 x 432", "576 x 432"}, PageSizes(sPdf))
            Dim sText As String = Regex.Replace(PdfText(sPdf), " +", " ")
            For Each sLine As String In {"Pizzas", "Margherita", "Salads", "Caesar salad", "Drinks", "Water", "Total : 370.00"}
                Assert.Contains(sLine, sText)
            Next
        Finally
            File.Delete(sPdf)
        End Try
    End Sub

    ''' <summary>
    ''' The page list is typed into the box on the tool bar, which shows what was typed.
    ''' </summary>
    <Fact>
    Public Sub PageList_PrintsOnlyTheListedPages()
        Dim dtStart As Date = Now
        Using frm As PrintPreviewMulty20 = g_NewSalesReport("Custom", False, 969, 710)
            ShowRendered(frm)
            Dim txtPages As ToolStripTextBox = frm.Controls.OfType(Of ToolStrip)().First().Items("txtPrintedPages")
            ScreenTests.XClick(txtPages.TextBox)
            ScreenTests.XRun("type --delay 80 1,3")
            Assert.Equal("1,3", txtPages.Text)
            Assert.True(txtPages.Width > TextRenderer.MeasureText(txtPages.Text, txtPages.Font).Width)
            PrintNow(frm)
        End Using
        Dim sPdf As String = PrintedPdf(dtStart)
        Try
            Assert.Equal(2, PageSizes(sPdf).Count)
            Dim sText As String = PdfText(sPdf)
            Assert.Contains("Pizzas", sText)
            Assert.Contains("Drinks", sText)
            Assert.DoesNotContain("Salads", sText)
        Finally
            File.Delete(sPdf)
        End Try
    End Sub

    ''' <summary>
    ''' Each picture is nearest to the page of its number as the preview shows it when turned there.
    ''' </summary>
    <Fact>
    Public Sub PagePicture_ShowsThePageOfItsNumber()
        Dim sBase As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & "img")
        Try
            Using frm As PrintPreviewMulty20 = g_NewSalesReport("Custom", False, 969, 710)
                frm._bCreateImageOfPrintRender = True
                frm._sFullPathOfCreatedImage_NoExtention = sBase
                ShowRendered(frm)
                Dim sw As Stopwatch = Stopwatch.StartNew()
                While Not File.Exists(sBase & "3.jpg") AndAlso sw.Elapsed.TotalSeconds < 10
                    Application.DoEvents()
                End While
                Dim ctl As PrintPreviewControl = frm.PrintPreviewControl
                Dim lstShown As New List(Of Bitmap)
                For iPage As Integer = 1 To 3
                    ctl.StartPage = iPage - 1
                    ctl.Refresh()
                    ' The X server shows the page a moment later than Refresh returns.
                    ScreenTests.Pump(300)
                    Dim rct As Rectangle = ctl.RectangleToScreen(ctl.ClientRectangle)
                    lstShown.Add(New Bitmap(rct.Width, rct.Height))
                    Graphics.FromImage(lstShown.Last()).CopyFromScreen(rct.Location, Point.Empty, rct.Size)
                Next
                For iPage As Integer = 1 To 3
                    Using img As New Bitmap(sBase & iPage & ".jpg")
                        Dim aDifferences() As Double = lstShown.Select(Function(bmp) Difference(img, bmp)).ToArray()
                        Assert.Equal(iPage - 1, Array.IndexOf(aDifferences, aDifferences.Min()))
                    End Using
                Next
            End Using
        Finally
            For Each i As Integer In {1, 2, 3}
                File.Delete(sBase & i & ".jpg")
            Next
        End Try
    End Sub

    <Fact>
    Public Sub ExcelButton_WritesTheReportCellsToTheChosenFile()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xls")
        Dim dtStart As Date
        Try
            Using frm As PrintPreviewMulty20 = g_NewSalesReport("Custom", False, 969, 710)
                ShowRendered(frm)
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

                ' The next print counts the amounts once: the export left its totals at zero.
                dtStart = Now
                PrintNow(frm)
            End Using

            Dim ns As XNamespace = "urn:schemas-microsoft-com:office:spreadsheet"
            Dim rows = XDocument.Load(sFile).Descendants(ns + "Row").Select(Function(r) String.Join("|", r.Descendants(ns + "Data").Select(Function(d) d.Value))).ToList()
            Assert.Equal({" Pizzas", "Item|Qty|Amount", "Margherita|12|96.00", "Salami|8|76.00", "Four cheeses|5|52.50", "25|224.50",
                          " Salads", "Item|Qty|Amount", "Greek salad|7|45.50", "Caesar salad|4|30.00", "11|75.50",
                          " Drinks", "Item|Qty|Amount", "Cola|20|40.00", "Orange juice|6|15.00", "Water|15|15.00", "41|70.00"}, rows)
            Dim sPdf As String = PrintedPdf(dtStart)
            Dim sText As String = Regex.Replace(PdfText(sPdf), " +", " ")
            File.Delete(sPdf)
            Assert.Equal("Total : 370.00", Regex.Match(sText, "Total : \S+").Value)
        Finally
            File.Delete(sFile)
        End Try
    End Sub

    ''' <summary>
    ''' Cells of three and two lines (Q3, Q2): the row is as tall as its tallest cell, and a word too
    ''' wide for its column is cut by characters onto the next line.
    ''' </summary>
    <Fact>
    Public Sub WrappedCells_RowAsTallAsItsTallestCell_LongWordCut()
        Dim sStream As String = "!HEADER,Item,W0100Q3,Note,W0100Q2,Qty,W0080A2N~" &
            "Pizza with ham and olives|Thin crust please|2~Water|Still|1~Quattrostagioni|Large|1~"
        Dim dtStart As Date = Now
        Using answers As New SmallModalAnswers, frm As New PrintPreviewMulty20(sStream, "@@Wrapped cells~", "", 500, "", "Custom", False, 969, 710)
            ShowRendered(frm)
            PrintNow(frm)
            Dim sPdf As String = PrintedPdf(dtStart, "Wrapped cells")
            Dim sText As String = Regex.Replace(PdfText(sPdf), " +", " ")
            File.Delete(sPdf)
            Assert.Empty(answers.Messages)
            Assert.Contains("Pizza with Thin crust 2" & vbLf & "ham and please" & vbLf & "olives" & vbLf & "Water Still 1" & vbLf & "Quattrostagi Large 1" & vbLf & "oni", sText)
        End Using
    End Sub

    ''' <summary>
    ''' Shows the preview and lets it work until it has laid out the report; returns the number of
    ''' pages it laid out.
    ''' </summary>
    Private Shared Function ShowRendered(ByVal frm As PrintPreviewMulty20) As Integer
        Dim bRendered As Boolean = False
        Dim iPages As Integer = 0
        AddHandler frm.Document.PrintPage, Sub() iPages += 1
        AddHandler frm.Document.EndPrint, Sub() bRendered = True
        frm.Show()
        Dim sw As Stopwatch = Stopwatch.StartNew()
        While Not bRendered AndAlso sw.Elapsed.TotalSeconds < 10
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        End While
        Assert.True(bRendered)
        Return iPages
    End Function

    ''' <summary>
    ''' The share of every third pixel that two pictures of one size show in clearly other colours.
    ''' </summary>
    Private Shared Function Difference(ByVal bmpA As Bitmap, ByVal bmpB As Bitmap) As Double
        Dim dSum As Double = 0, iCount As Integer = 0
        For x As Integer = 0 To bmpA.Width - 1 Step 3
            For y As Integer = 0 To bmpA.Height - 1 Step 3
                Dim a As Color = bmpA.GetPixel(x, y), b As Color = bmpB.GetPixel(x, y)
                If Math.Abs(CInt(a.R) - b.R) + Math.Abs(CInt(a.G) - b.G) + Math.Abs(CInt(a.B) - b.B) > 150 Then dSum += 1
                iCount += 1
            Next
        Next
        Return dSum / iCount
    End Function

    ''' <summary>
    ''' Prints the document as the dialog's Print button does (Mono's button prints nothing): the
    ''' preview control left its own preview controller on the document, so a standard one goes back.
    ''' </summary>
    Private Shared Sub PrintNow(ByVal frm As PrintPreviewMulty20)
        frm.Document.PrintController = New Printing.StandardPrintController()
        frm.Document.Print()
    End Sub

    ''' <summary>
    ''' The PDF of the report titled sTitle (the example report's title unless given) that the CUPS PDF
    ''' queue wrote since dtStart (waits up to 60 s).
    ''' </summary>
    Private Shared Function PrintedPdf(ByVal dtStart As Date, Optional ByVal sTitle As String = "Sales by food group") As String
        Dim aFolders() As String = {Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF"), "/var/spool/cups-pdf/ANONYMOUS"}
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Do
            For Each sFolder As String In aFolders.Where(Function(f) Directory.Exists(f))
                For Each sPdf As String In Directory.GetFiles(sFolder, "*.pdf").Where(Function(f) File.GetLastWriteTime(f) >= dtStart.AddSeconds(-1))
                    If PdfText(sPdf).Contains(sTitle) Then Return sPdf
                Next
            Next
            Assert.True(sw.Elapsed.TotalSeconds < 60, "no PDF of the report")
            Threading.Thread.Sleep(500)
        Loop
    End Function

    Private Shared Function PdfText(ByVal sPdf As String) As String
        Return Run("pdftotext", "-layout """ & sPdf & """ -")
    End Function

    ''' <summary>
    ''' Each page's size in points, as pdfinfo gives it ("576 x 432").
    ''' </summary>
    Private Shared Function PageSizes(ByVal sPdf As String) As List(Of String)
        Return Regex.Matches(Run("pdfinfo", "-f 1 -l 99 """ & sPdf & """"), "Page +\d+ size: +(\S+ x \S+) pts").Cast(Of Match)().Select(Function(m) m.Groups(1).Value).ToList()
    End Function

    Private Shared Function Run(ByVal sProgram As String, ByVal sArguments As String) As String
        Using p As Process = Process.Start(New ProcessStartInfo(sProgram, sArguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim sOut As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return sOut
        End Using
    End Function

End Class
