' Lets the user view, replace or remove the picture of one web footer item. The picture's bytes
' live in _sData. SaveFileInDB fills or clears them and copies them into the matching
' tWebFooterItems row when one exists. ShowPic then writes them to a timestamped preview file
' under the img folder and displays them. Each ShowPic call deletes the previous preview file,
' whose path is kept in m_FoodPictureFileName, and closing the form deletes the last one; Load
' shows whatever _sData holds when the form opens.
Imports System.Windows.Forms
Imports System.Data.Linq
Imports System.Data.Linq.SqlClient
Imports System.Data.SqlClient
Public Class frmWebFooterImage
    ''' <summary>
    ''' ID of the tWebFooterItems row to update; 0 means the item has no row yet.
    ''' </summary>
    Public _FooterItemID As Decimal = CDec(0)
    ''' <summary>
    ''' Current picture bytes, shared by SaveFileInDB (writer) and ShowPic (reader).
    ''' </summary>
    Public _sData() As Byte
    ''' <summary>
    ''' Set True when the picture is replaced or removed; nothing in this class resets it.
    ''' </summary>
    Public _bHasChanges As Boolean = False
    Private m_LanguageFormID As Decimal = CDec(0)
    ''' <summary>
    ''' Path of the preview file now on disk; empty until ShowPic succeeds once.
    ''' </summary>
    Private m_FoodPictureFileName As String = ""

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Removes the last preview file so temp images do not pile up in img; any delete error is
    ''' ignored.
    ''' </summary>
    Private Sub frmWebFooterImage_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If m_FoodPictureFileName.Length > 0 Then
                Dim oFileInfo As New IO.FileInfo(m_FoodPictureFileName)
                If oFileInfo.Exists Then
                    oFileInfo.Delete()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmWebFooterImage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_LanguageFormID = clsLanguageItem.s_GetParentControlIDByName(Me.GetType.FullName)
        g_cLanguage._ProcessForm(Me)
        ' The img folder must exist before ShowPic writes its preview file into it.
        IO.Directory.CreateDirectory(Application.StartupPath & "\img")
        ShowPic(Application.StartupPath & "\img\temp_" & DateAndTime.Now.ToString("yy_MM_dd_HH_mm_sss") & ".jpg")
        g_SetIcon(Me)
    End Sub

    Private Sub btnPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPicture.Click
        Try
            Dim ofdFoodPictureFile As New OpenFileDialog
            Dim sRetFileName As String = ""
            With ofdFoodPictureFile
                .Filter = "jpg files (*.jpg)|*.jpg|All files (*.*)|*.*"
                ' Index 2 picks the second pair, "All files (*.*)", so non-jpg files are offered
                ' by default.
                .FilterIndex = 2
                .RestoreDirectory = True
                If .ShowDialog() = DialogResult.OK Then
                    Try
                        ' Set before saving, so it stays True even if the save fails.
                        _bHasChanges = True
                        ' Must run before ShowPic, which displays whatever _sData holds.
                        SaveFileInDB(.FileName)
                        ShowPic(Application.StartupPath & "\img\temp_" & DateAndTime.Now.ToString("yy_MM_dd_HH_mm_sss") & ".jpg")
                    Catch ex As Exception

                    Finally

                    End Try
                End If
            End With

        Catch ex As Exception
            g_ErrorMessage("saving image", ex.Message, "Attention", False)
        End Try

    End Sub

    Private Sub btnDeleteFoodPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteFoodPicture.Click
        ' Acts only when there is a picture; an empty or missing _sData leaves everything
        ' unchanged.
        If Not _sData Is Nothing Then
            If _sData.Length > 0 Then
                _bHasChanges = True
                ' An empty name makes SaveFileInDB store Nothing as the picture.
                SaveFileInDB("")
                If Not pbFoodPicture.Image Is Nothing Then
                    pbFoodPicture.Image.Dispose()
                    pbFoodPicture.Image = Nothing
                End If
            End If
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns True once the bytes are stored; on any error it shows a message and returns False
    ''' through the out label.
    ''' </summary>
    Private Function SaveFileInDB(ByVal sFileName As String) As Boolean
        Dim bRetVal As Boolean
        Dim stream As IO.StreamReader = Nothing
        Dim binaryData() As Byte = Nothing
        Try
            Dim Bytes As Integer
            Dim dcDataContext = New BrabeLioDataContext _
           (g_strConnectionString)
            ' FirstOrDefault gives Nothing for a new item (_FooterItemID 0): the picture is then only
            ' kept in _sData, for the caller to save.
            Dim oitem = (From t In dcDataContext.tWebFooterItems Where t.ID = _FooterItemID Select t).FirstOrDefault
            If sFileName.Length > 0 Then
                stream = New IO.StreamReader(sFileName)
                ' Sizes the buffer to the file exactly, e.g. a 2048-byte file gives indices 0 to
                ' 2047.
                ReDim binaryData(CInt(stream.BaseStream.Length) - 1)
                stream.BaseStream.Seek(0, IO.SeekOrigin.Begin)
                Bytes = stream.BaseStream.Read(binaryData, 0, CInt(stream.BaseStream.Length))
                ' Closed once read, so a failed save below does not leave the file open.
                stream.Close()
                stream.Dispose()
            End If
            ' With oitem loaded from the context, this change is what SubmitChanges writes; with
            ' no row there is nothing tracked to submit.
            If oitem IsNot Nothing Then oitem.sData = binaryData
            _sData = binaryData
            dcDataContext.SubmitChanges()
            ' stream is set only when a file was read, so this runs just for a new picture.
            If sFileName.Length > 0 AndAlso Not stream Is Nothing Then
                GC.Collect()
            End If
            bRetVal = True
        Catch ex As Exception
            g_ErrorMessage("saving image", ex.Message, "Attention", False)
            GoTo out
        End Try
        Return bRetVal
out:
        bRetVal = False
        Return bRetVal
    End Function

    ''' <summary>
    ''' Replaces the shown picture with _sData. If anything fails, the catch swallows it and
    ''' m_FoodPictureFileName keeps its old value.
    ''' </summary>
    Private Sub ShowPic(ByVal sFileName As String)
        Try
            ' The old image is disposed before its preview file is deleted below.
            If Not pbFoodPicture.Image Is Nothing Then
                pbFoodPicture.Image.Dispose()
                pbFoodPicture.Image = Nothing
            End If
            If m_FoodPictureFileName.Length > 0 Then
                Dim oFileInfo As New IO.FileInfo(m_FoodPictureFileName)
                If oFileInfo.Exists Then
                    oFileInfo.Delete()
                End If
            End If
            Dim oFileInfo2 As New IO.FileInfo(sFileName)
            ' Clears any file already at the new path, since names repeat within the same
            ' timestamp.
            If oFileInfo2.Exists Then
                oFileInfo2.Delete()
            End If
            oFileInfo2 = Nothing
            Dim swImage As New IO.StreamWriter(sFileName)
            Dim ldata() As Byte = _sData
            ' Writes the raw bytes through BaseStream, bypassing the writer's text encoding.
            swImage.BaseStream.Write(ldata, 0, ldata.Length)

            swImage.Close()
            ' The picture is shown from its bytes (a path with backslashes cannot be opened by
            ' Mono's GDI+).
            pbFoodPicture.Image = Image.FromStream(New IO.MemoryStream(ldata))
            ' Remembered so the next ShowPic or FormClosing deletes this file.
            m_FoodPictureFileName = sFileName
        Catch ex As Exception
            Dim ii As Integer = 0
        End Try
    End Sub
End Class
