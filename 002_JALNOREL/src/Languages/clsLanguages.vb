' Looks up display text for the current language in per-language XML files under the application's
' Resources/Languages folder. The language name comes from the shared Sessions.Language value, and
' the constructor falls back to Farsi when it is empty. Each lookup reloads the XML file and scans
' its 'add' elements. The first attribute of each element is the key and the second is the value,
' so attribute order in the file matters. Languages.xml separately maps language names to numeric
' ids.
Imports JALNOREL.Xml
Imports System.Xml

Namespace Languages
Public Class clsLanguages
    
#Region "Properties"

    Private strLanguage As String = ""
    Private strRootXML As String
    Private strResourceXMLPath As String
    Public Const XmlParentName As String = "DataCategoryFieldNames"

#End Region

#Region "GetLanguageId"
    ''' <summary>
    ''' Id stays empty unless GetValue sets it; an empty, zero or non-numeric id throws, and a
    ''' numeric string is converted to Integer on return.
    ''' </summary>
    Public Shared Function GetLanguageId() As Integer
        Dim cfg As New clsXmlConfiguration(Windows.Forms.Application.StartupPath & "/Resources/Languages/Languages.xml", "Languages")
        Dim Id As String = ""
        cfg.GetValue(Sessions.Sessions.Language, Id)
        If Id = "0" Or Not IsNumeric(Id) Then
            Throw New Exception("Sorry!Language Id Was Not Found In The Language List!(Please contact to administrator)")
        End If
        Return Id
    End Function
#End Region

    Public Function GetDataSetLanguage() As DataSet

        Dim cfg As New clsXmlConfiguration(Windows.Forms.Application.StartupPath & "/Resources/Languages/Languages.xml", "Languages")
        Return cfg.GetDataSet()

    End Function

    ''' <summary>
    ''' With no argument this returns the current language's file; with a name it builds that
    ''' language's path and also resets strRootXML as a side effect.
    ''' </summary>
    Public ReadOnly Property XmlPath(Optional ByVal lang As String = "") As String
        Get
            If lang = "" Then
                Return strResourceXMLPath
            Else
                strRootXML = Windows.Forms.Application.StartupPath & "/Resources/Languages/"
                Return strRootXML & lang & ".xml"
            End If
        End Get
    End Property

    ''' <summary>
    ''' On first use GetLanguage returns "" while storing Farsi in the session, so the fallback here
    ''' still gives Resources/Languages/Farsi.xml.
    ''' </summary>
    Public Sub New()
        strLanguage = GetLanguage()
        If strLanguage = "" Then strLanguage = "Farsi"
        strRootXML = Windows.Forms.Application.StartupPath & "/Resources/Languages/"
        strResourceXMLPath = strRootXML & strLanguage & ".xml"
    End Sub

    ''' <summary>
    ''' When the session language is empty, this stores Farsi in the session but still returns ""
    ''' for this call.
    ''' </summary>
    Public Function GetLanguage() As String
        Dim strLang As String = ""
        If Sessions.Sessions.Language <> "" Then
            strLang = Sessions.Sessions.Language
        Else
            Sessions.Sessions.Language = "Farsi"
        End If
        Return strLang
    End Function
    ''' <summary>
    ''' A new instance is built on each call, so the lookup always follows the session language
    ''' current at that moment.
    ''' </summary>
    Public Shared Function GetSharedResource(ByVal Key As String) As String
        Dim Language As New clsLanguages
        Return Language.GetResource(Key)
    End Function

    Public Function GetResource(ByVal Key As String) As String
        Return GetValueResource(strResourceXMLPath, Key)
    End Function

    ''' <summary>
    ''' Every key is turned into an upper-case bracket token, so key 'save' replaces '[SAVE]' but
    ''' not '[save]'. On an error, the text is returned with whatever replacements were already
    ''' made.
    ''' </summary>
    Public Function ChangeTextLanguage(ByVal text As String) As String
        Try
            Dim xmlDocument As XmlDocument
            xmlDocument = New XmlDocument()
            xmlDocument.XmlResolver = Nothing
            xmlDocument.Load(strResourceXMLPath)
            Dim listNodes As XmlNodeList
            listNodes = xmlDocument.GetElementsByTagName("add")
            Dim i As Integer
            For i = 0 To listNodes.Count - 1
                Dim id As String = listNodes.Item(i).Attributes.Item(0).Value
                Dim value As String = listNodes.Item(i).Attributes.Item(1).Value
                text = text.Replace("[" & id.ToUpper & "]", value)
            Next
            ChangeTextLanguage = text
        Catch ex As Exception
            ChangeTextLanguage = text
        End Try
    End Function
    ''' <summary>
    ''' The result is delivered through the ByRef argument, which is overwritten with GetLabel's
    ''' result.
    ''' </summary>
    Public Function LabelChanger(ByRef label As String) As String
        label = GetLabel(label)
    End Function
    ''' <summary>
    ''' Matching ignores case; an unknown label comes back unchanged, and a load or parse failure
    ''' returns 'Err:Label'.
    ''' </summary>
    Public Function GetLabel(ByVal label As String) As String
        Try
            Dim xmlDocument As XmlDocument
            xmlDocument = New XmlDocument()
            xmlDocument.XmlResolver = Nothing
            xmlDocument.Load(strResourceXMLPath)
            Dim listNodes As XmlNodeList
            listNodes = xmlDocument.GetElementsByTagName("add")
            Dim i As Integer
            For i = 0 To listNodes.Count - 1
                Dim id As String = listNodes.Item(i).Attributes.Item(0).Value
                Dim value As String = listNodes.Item(i).Attributes.Item(1).Value
                If LCase(id) = LCase(label) Then
                    Return value
                End If
            Next
            Return label
        Catch ex As Exception
            Return "Err:Label"
        End Try
    End Function
    ''' <summary>
    ''' Matching ignores case; with no match the function falls through and returns Nothing, and
    ''' load errors propagate to the caller.
    ''' </summary>
    Private Function GetValueResource(ByVal XmlPath As String, ByVal Key As String) As String
        Dim xmlDocument As XmlDocument
        xmlDocument = New XmlDocument()
        xmlDocument.XmlResolver = Nothing
        xmlDocument.Load(XmlPath)
        Dim listNodes As XmlNodeList
        listNodes = xmlDocument.GetElementsByTagName("add")
        Dim i As Integer
        For i = 0 To listNodes.Count - 1
            Dim Id As String = listNodes.Item(i).Attributes.Item(0).Value
            If UCase(Id) = UCase(Key) Then
                Return listNodes.Item(i).Attributes.Item(1).Value
            End If
        Next
    End Function

    ''' <summary>
    ''' Searches elements named ResourceType, matches the first attribute against Id ignoring case,
    ''' and returns the inner text of the 'title' child of the first match.
    ''' </summary>
    Private Function GetValueTitle(ByVal XmlPath As String, ByVal ResourceType As String, ByVal Id As String) As String
        Dim xmlDocument As XmlDocument
        xmlDocument = New XmlDocument()
        xmlDocument.XmlResolver = Nothing
        xmlDocument.Load(XmlPath)
        Dim listNodes As XmlNodeList
        listNodes = xmlDocument.GetElementsByTagName(ResourceType)
        Dim i As Integer
        For i = 0 To listNodes.Count - 1
            Dim attrId As String = listNodes.Item(i).Attributes.Item(0).Value
            If UCase(attrId) = UCase(Id) Then
                Return listNodes.Item(i).Item("title").InnerText
            End If
        Next
    End Function

    ''' <summary>
    ''' Works like GetValueTitle, but returns the 'body' child's inner text.
    ''' </summary>
    Private Function GetValueBody(ByVal XmlPath As String, ByVal ResourceType As String, ByVal Id As String) As String
        Dim xmlDocument As XmlDocument
        xmlDocument = New XmlDocument()
        xmlDocument.XmlResolver = Nothing
        xmlDocument.Load(XmlPath)
        Dim listNodes As XmlNodeList
        listNodes = xmlDocument.GetElementsByTagName(ResourceType)
        Dim i As Integer
        For i = 0 To listNodes.Count - 1
            Dim attrId As String = listNodes.Item(i).Attributes.Item(0).Value
            If UCase(attrId) = UCase(Id) Then
                Return listNodes.Item(i).Item("body").InnerText
            End If
        Next
    End Function

End Class
End Namespace
