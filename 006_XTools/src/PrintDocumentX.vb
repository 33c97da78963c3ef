Imports System.Drawing.Printing

''' <summary>
''' The preview's print document. It remembers the paper chosen for the report (its name, size and
''' orientation) and puts that paper back on every page while printing, so the printer's own page
''' settings do not replace it.
''' </summary>
Public Class PrintDocumentX
    Inherits PrintDocument

    Public m_sPageName As String = ""
    Public m_bLandScape As Boolean = False
    Public m_CustomPaperSize As PaperSize = Nothing

    Protected Overrides Sub OnQueryPageSettings(ByVal e As QueryPageSettingsEventArgs)
        MyBase.OnQueryPageSettings(e)
        If m_CustomPaperSize IsNot Nothing Then
            e.PageSettings.PaperSize = m_CustomPaperSize
            e.PageSettings.Landscape = m_bLandScape
        End If
    End Sub

End Class
