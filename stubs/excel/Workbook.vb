' Stand-in for Excel's COM automation (Microsoft.Office.Interop.Excel): a workbook. SaveAs writes its
' sheets as SpreadsheetML 2003 XML, a plain format Excel opens.
Imports System.Xml

Namespace Microsoft.Office.Interop.Excel

    ''' <summary>
    ''' The workbook's methods (Interop's _Workbook interface).
    ''' </summary>
    Public Class _Workbook
        ''' <summary>
        ''' A workbook starts here with no worksheets until Sheets.Add is called, unlike Excel,
        ''' where a new workbook opens with at least one worksheet.
        ''' </summary>
        Protected m_Sheets As New Sheets()

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return m_Sheets
            End Get
        End Property

        ''' <summary>
        ''' Brings the workbook to the front in Excel; with no window here there is nothing to do.
        ''' </summary>
        Public Sub Activate()
        End Sub

        ''' <summary>
        ''' Writes every sheet with its cells and row formats to Filename (SpreadsheetML 2003).
        ''' </summary>
        Public Sub SaveAs(Optional Filename As Object = Nothing, Optional FileFormat As Object = Nothing, Optional Password As Object = Nothing,
                          Optional WriteResPassword As Object = Nothing, Optional ReadOnlyRecommended As Object = Nothing,
                          Optional CreateBackup As Object = Nothing, Optional AccessMode As XlSaveAsAccessMode = XlSaveAsAccessMode.xlNoChange)
            ' Only Filename is used here. FileFormat, Password, WriteResPassword,
            ' ReadOnlyRecommended, CreateBackup and AccessMode are ignored, whereas Excel's SaveAs
            ' applies them (FileFormat chooses the file type), so the file is SpreadsheetML
            ' whatever its extension.
            Const NS As String = "urn:schemas-microsoft-com:office:spreadsheet"
            Dim l_Settings As New XmlWriterSettings()
            l_Settings.Indent = True
            Using w As XmlWriter = XmlWriter.Create(CStr(Filename), l_Settings)
                w.WriteProcessingInstruction("mso-application", "progid=""Excel.Sheet""")
                w.WriteStartElement("", "Workbook", NS)
                w.WriteAttributeString("xmlns", "ss", Nothing, NS)
                w.WriteStartElement("", "Styles", NS)
                For Each oSheet As Worksheet In m_Sheets.m_List
                    For Each kv In oSheet.m_RowFormats
                        w.WriteStartElement("", "Style", NS)
                        w.WriteAttributeString("ss", "ID", NS, StyleId(oSheet, kv.Key))
                        If kv.Value.Font.Bold OrElse kv.Value.Font.Color IsNot Nothing Then
                            w.WriteStartElement("", "Font", NS)
                            If kv.Value.Font.Bold Then w.WriteAttributeString("ss", "Bold", NS, "1")
                            If kv.Value.Font.Color IsNot Nothing Then w.WriteAttributeString("ss", "Color", NS, HtmlColor(kv.Value.Font.Color))
                            w.WriteEndElement()
                        End If
                        If kv.Value.Interior.Color IsNot Nothing Then
                            w.WriteStartElement("", "Interior", NS)
                            w.WriteAttributeString("ss", "Color", NS, HtmlColor(kv.Value.Interior.Color))
                            w.WriteAttributeString("ss", "Pattern", NS, "Solid")
                            w.WriteEndElement()
                        End If
                        w.WriteEndElement()
                    Next
                Next
                w.WriteEndElement()
                For Each oSheet As Worksheet In m_Sheets.m_List
                    w.WriteStartElement("", "Worksheet", NS)
                    w.WriteAttributeString("ss", "Name", NS, oSheet.m_sName)
                    w.WriteStartElement("", "Table", NS)
                    Dim l_Rows As New SortedSet(Of Integer)(oSheet.m_RowFormats.Keys)
                    For Each k In oSheet.m_Cells.Keys
                        l_Rows.Add(k.Item1)
                    Next
                    For Each iRow As Integer In l_Rows
                        w.WriteStartElement("", "Row", NS)
                        w.WriteAttributeString("ss", "Index", NS, iRow.ToString())
                        If oSheet.m_RowFormats.ContainsKey(iRow) Then w.WriteAttributeString("ss", "StyleID", NS, StyleId(oSheet, iRow))
                        For Each kv In oSheet.m_Cells.Where(Function(c) c.Key.Item1 = iRow).OrderBy(Function(c) c.Key.Item2)
                            w.WriteStartElement("", "Cell", NS)
                            w.WriteAttributeString("ss", "Index", NS, kv.Key.Item2.ToString())
                            w.WriteStartElement("", "Data", NS)
                            If IsNumeric(kv.Value) AndAlso Not TypeOf kv.Value Is String Then
                                w.WriteAttributeString("ss", "Type", NS, "Number")
                                w.WriteString(Convert.ToString(kv.Value, Globalization.CultureInfo.InvariantCulture))
                            Else
                                w.WriteAttributeString("ss", "Type", NS, "String")
                                w.WriteString(Convert.ToString(kv.Value))
                            End If
                            w.WriteEndElement()
                            w.WriteEndElement()
                        Next
                        w.WriteEndElement()
                    Next
                    w.WriteEndElement()
                    w.WriteEndElement()
                Next
                w.WriteEndElement()
            End Using
        End Sub

        Private Function StyleId(ByVal oSheet As Worksheet, ByVal iRow As Integer) As String
            Return "s" & (m_Sheets.m_List.IndexOf(oSheet) + 1).ToString() & "r" & iRow.ToString()
        End Function

        ''' <summary>
        ''' Excel keeps colours as OLE values (0x00BBGGRR); SpreadsheetML wants #RRGGBB.
        ''' </summary>
        Private Function HtmlColor(ByVal oOle As Object) As String
            Dim iOle As Integer = CInt(oOle)
            Return String.Format("#{0:X2}{1:X2}{2:X2}", iOle And &HFF, (iOle >> 8) And &HFF, (iOle >> 16) And &HFF)
        End Function
    End Class

    ''' <summary>
    ''' A workbook open in Excel (Interop's Workbook, which carries _Workbook).
    ''' </summary>
    Public Class Workbook
        Inherits _Workbook
    End Class

    ''' <summary>
    ''' The worksheets of a workbook.
    ''' </summary>
    Public Class Sheets
        Friend m_List As New List(Of Worksheet)

        ''' <summary>
        ''' Adds a new empty worksheet in front of the others, as Excel does, and returns it.
        ''' </summary>
        Public Function Add() As Object
            Dim oSheet As New Worksheet("Sheet" & (m_List.Count + 1).ToString())
            m_List.Insert(0, oSheet)
            Return oSheet
        End Function
    End Class

End Namespace
