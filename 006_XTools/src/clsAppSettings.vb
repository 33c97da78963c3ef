Imports System.Xml

''' <summary>
''' The key/value settings file (app.config in the program folder) the programs of the suite share,
''' kept as .NET appSettings XML: &lt;configuration&gt;&lt;appSettings&gt;&lt;add key=".." value=".."/&gt;.
''' </summary>
Public Class clsAppSettings

    ''' <summary>
    ''' The file the Shared GetKeyValueFromConfig reads.
    ''' </summary>
    Public Shared _Filename As String

    Private m_sFilename As String
    Private m_Settings As New List(Of clsAppSetting)

    ''' <summary>
    ''' With bLoad the pairs already in the file are read now; a file not there yet starts empty
    ''' and is created by Save.
    ''' </summary>
    Public Sub New(ByVal sFilename As String, ByVal bLoad As Boolean)
        m_sFilename = sFilename
        If bLoad AndAlso System.IO.File.Exists(sFilename) Then
            Dim doc As New XmlDocument()
            doc.Load(sFilename)
            For Each nd As XmlElement In doc.SelectNodes("/configuration/appSettings/add")
                m_Settings.Add(New clsAppSetting(nd.GetAttribute("key"), nd.GetAttribute("value")))
            Next
        End If
    End Sub

    ''' <summary>
    ''' The setting with this key (case ignored, as appSettings does), or Nothing.
    ''' </summary>
    Public ReadOnly Property Item(ByVal sKey As String) As clsAppSetting
        Get
            Return m_Settings.Find(Function(s) String.Compare(s.Key, sKey, True) = 0)
        End Get
    End Property

    Public Sub Add(ByVal objSetting As clsAppSetting)
        m_Settings.Add(objSetting)
    End Sub

    ''' <summary>
    ''' Replaces the setting with the same key, or adds it when there is none.
    ''' </summary>
    Public Sub ForceUpdate(ByVal objSetting As clsAppSetting)
        Dim i As Integer = m_Settings.FindIndex(Function(s) String.Compare(s.Key, objSetting.Key, True) = 0)
        If i >= 0 Then m_Settings(i) = objSetting Else m_Settings.Add(objSetting)
    End Sub

    ''' <summary>
    ''' Writes every pair to the file given to New.
    ''' </summary>
    Public Sub Save()
        Dim doc As New XmlDocument()
        doc.AppendChild(doc.CreateXmlDeclaration("1.0", "utf-8", Nothing))
        Dim ndApp As XmlElement = doc.AppendChild(doc.CreateElement("configuration")).AppendChild(doc.CreateElement("appSettings"))
        For Each s As clsAppSetting In m_Settings
            Dim nd As XmlElement = doc.CreateElement("add")
            nd.SetAttribute("key", s.Key)
            nd.SetAttribute("value", s.Value)
            ndApp.AppendChild(nd)
        Next
        doc.Save(m_sFilename)
    End Sub

    ''' <summary>
    ''' The value of the key in the file _Filename, or strDefault when the key is not there.
    ''' </summary>
    Public Shared Function GetKeyValueFromConfig(ByVal sKey As String, ByVal strDefault As String) As String
        Dim objSetting As clsAppSetting = New clsAppSettings(_Filename, True).Item(sKey)
        If objSetting Is Nothing Then Return strDefault
        Return objSetting.Value
    End Function

End Class

''' <summary>
''' One key/value pair of clsAppSettings.
''' </summary>
Public Class clsAppSetting
    Public Key As String
    Public Value As String

    Public Sub New(ByVal sKey As String, ByVal sValue As String)
        Key = sKey
        Value = sValue
    End Sub
End Class
