' Stores name/value settings as "add" elements with name and value attributes, under a fixed
' three-level element path in an XML file: the AppName element, then the element named by
' RootNodeName, then the one named by ParentName. Each call opens the file at XmlPath afresh,
' walks that path and saves only when it changes something, so no document is held between calls.
' SetValue chooses UpdateValue or AddValue by first calling IsExist. AddValue and AddMultiValue
' call BuildXml to write an empty skeleton when the file is missing. Caught failures leave their
' message in ErrorMessage, except in AddMultiValue and GetDataSet, which rethrow.
Option Strict On
Imports System.Xml
Imports System.IO
Imports System.Text.Encoding
Imports System.Text
Imports JALNOREL.Strings
Namespace Xml
Public Class clsXmlConfiguration
    ''' <summary>
    ''' strParentName starts as "Configuration"; changing these through the properties changes the
    ''' path that the next call reads or writes.
    ''' </summary>
    Private strPath As String, strRootNodeName As String, strErrorMessage As String, strParentName as string
	''' <summary>
	''' Outermost element name used by every lookup and by BuildXml; if the file's root element
	''' differs, the chained indexers yield Nothing and the call ends in its Catch.
	''' </summary>
	Const AppName As String = "TARAHI.NET"
    Public Sub New(ByVal xmlPath As String, ByVal RootNodeName As String)
        strPath = xmlPath
        strRootNodeName = RootNodeName
        strParentName = "Configuration"
    End Sub
    Public Property XmlPath() As String
        Get
            Return strPath
        End Get
        Set(ByVal Value As String)
            strPath = Value
        End Set
    End Property
    ''' <summary>
    ''' Keeps the message of the last caught exception and is never cleared by a later successful
    ''' call.
    ''' </summary>
    Public Property ErrorMessage() As String
        Get
            Return strErrorMessage
        End Get
        Set(ByVal Value As String)
            strErrorMessage = Value
        End Set
    End Property
    Public Property RootNodeName() As String
        Get
            Return strRootNodeName
        End Get
        Set(ByVal Value As String)
            strRootNodeName = Value
        End Set
    End Property
    Public Property ParentName() As String
        Get
            Return strParentName
        End Get
        Set(ByVal Value As String)
            strParentName = Value
        End Set
    End Property

    ''' <summary>
    ''' Sets value from the first add element whose name matches name case-insensitively, so "Port"
    ''' matches "port", and returns True. A missing file or no match returns False and leaves value
    ''' unchanged; only an exception resets it to empty.
    ''' </summary>
    Public Function GetValue(ByVal name As String, ByRef value As String) As Boolean
        Try
            Dim xDoc As New XmlDocument()
            ' With no resolver, Load does not fetch external DTDs or entities referenced by the
            ' file.
            xDoc.XmlResolver = Nothing
            If File.Exists(strPath) Then
                xDoc.Load(strPath)
                Dim xNode As XmlNode
                For Each xNode In xDoc(AppName)(strRootNodeName)(strParentName)
                    If xNode.Name.ToLower() = "add" Then
                        ' An add element without a name attribute makes GetNamedItem return
                        ' Nothing, so .Value throws and the search ends in the Catch with False,
                        ' even if a later element would match.
                        If LCase(xNode.Attributes.GetNamedItem("name").Value) = LCase(name) Then
                            value = xNode.Attributes.GetNamedItem("value").Value
                            Return True
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            value = ""
            strErrorMessage = ex.Message
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Runs the same search as GetValue but only reports whether a match exists.
    ''' </summary>
    Public Function IsExist(ByVal name As String) As Boolean
        Try
            Dim xDoc As New XmlDocument()
            xDoc.XmlResolver = Nothing
            If File.Exists(strPath) Then
                xDoc.Load(strPath)
                Dim xNode As XmlNode
                For Each xNode In xDoc(AppName)(strRootNodeName)(strParentName)
                    If xNode.Name.ToLower() = "add" Then
                        If LCase(xNode.Attributes.GetNamedItem("name").Value) = LCase(name) Then
                            Return True
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            strErrorMessage = ex.Message
        End Try
        Return False
    End Function

    ''' <summary>
    ''' An existing name makes the file load twice, once in IsExist and once in UpdateValue; a read
    ''' error inside IsExist also leads to AddValue.
    ''' </summary>
    Public Function SetValue(ByVal name As String, ByVal value As String) As Boolean
        If IsExist(name) Then
            Return UpdateValue(name, value)
        Else
            Return AddValue(name, value)
        End If
    End Function
    ''' <summary>
    ''' Writes a tab-indented skeleton of the AppName, root and parent elements with no entries,
    ''' overwriting strPath (append is False) in UTF-8; I/O errors reach the caller's Catch.
    ''' </summary>
    Private Sub BuildXml()
        ' this function needs to be enhanced if we have to handle more complex xml files.
        Dim strDoc As String = "<?xml version=""1.0"" encoding=""utf-8""?>" & vbCrLf
        strDoc &= ControlChars.Tab & String.Format("<{0}>", AppName) & vbCrLf
        strDoc &= ControlChars.Tab & ControlChars.Tab & String.Format("<{0}>", strRootNodeName) & vbCrLf
        strDoc &= ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & String.Format("<{0}>", strParentName) & vbCrLf
        strDoc &= ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & String.Format("</{0}>", strParentName) & vbCrLf
        strDoc &= ControlChars.Tab & ControlChars.Tab & String.Format("</{0}>", strRootNodeName) & vbCrLf
        strDoc &= ControlChars.Tab & String.Format("</{0}>", AppName) & vbCrLf
        Dim objStreamWriter As New StreamWriter(strPath, False, UTF8)
        objStreamWriter.Write(strDoc)
        objStreamWriter.Flush()
        objStreamWriter.Close()
    End Sub
    ''' <summary>
    ''' Appends a new add element after any existing ones without looking for the same name;
    ''' SetValue is the entry point that checks first.
    ''' </summary>
    Private Function AddValue(ByVal name As String, ByVal value As String) As Boolean
        Try
            Dim xDoc As New XmlDocument()
            xDoc.XmlResolver = Nothing
            If Not File.Exists(strPath) Then
                ' create datastore with empty root node if it does not exists.
                BuildXml()
            End If
            xDoc.Load(strPath)
            Dim xNode As XmlNode = xDoc(AppName)(strRootNodeName)(strParentName)
            ' AppendChild returns the appended node, so xNode now refers to the new add element
            ' and the attributes below are attached to it.
            xNode = xNode.AppendChild(xDoc.CreateElement("add"))
            Dim xAttrName As XmlAttribute = xDoc.CreateAttribute("name")
            xAttrName.Value = name
            xNode.Attributes.Append(xAttrName)

            Dim xAttrValue As XmlAttribute = xDoc.CreateAttribute("value")
            xAttrValue.Value = value
            xNode.Attributes.Append(xAttrValue)
            xDoc.Save(strPath)
            Return True
        Catch ex As Exception
            value = ""
            strErrorMessage = ex.Message
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Each entry in values is one record whose fields are separated by '*' and matched by position
    ''' to attributes. For example, attributes {"name","url"} with "home*index.aspx" gives an add
    ''' element with name="home" and url="index.aspx". A record with fewer fields than attributes
    ''' throws IndexOutOfRangeException, which is wrapped and rethrown; extra fields are ignored.
    ''' Save runs only after every record is added, so a failure partway leaves the file as it was.
    ''' </summary>
    Public Function AddMultiValue(ByVal attributes As String(), ByVal values As String()) As Boolean
        Try
            Dim xDoc As New XmlDocument()
            xDoc.XmlResolver = Nothing
            If Not File.Exists(strPath) Then
                ' create datastore with empty root node if it does not exists.
                BuildXml()
            End If
            xDoc.Load(strPath)
            Dim value As string, strmultivalue() As string
            for each value in values
                strmultivalue = value.Split("*"c)
                Dim xNode As XmlNode = xDoc(AppName)(strRootNodeName)(strParentName)
                xNode = xNode.AppendChild(xDoc.CreateElement("add"))
                
                for i as integer=0 to (attributes.Length-1)
                    Dim xAttrValue As XmlAttribute = xDoc.CreateAttribute(attributes(i))
                    xAttrValue.Value = strmultivalue(i)
                    xNode.Attributes.Append(xAttrValue)
                next
            next
            xDoc.Save(strPath)
            Return False
        Catch ex As Exception
            strErrorMessage = ex.Message
            Throw New Exception("ERROR Reading XML at " & strPath & vbCrLf & "<BR>(" & ex.Message & ")")
        End Try
    End Function

    ''' <summary>
    ''' Removes only the first matching add element and saves at once; returning inside the loop
    ''' also stops the enumeration right after the collection changed.
    ''' </summary>
    Public Function RemoveItem(ByVal name As String) As Boolean
        Try
            Dim xDoc As New XmlDocument()
            xDoc.XmlResolver = Nothing
            If File.Exists(strPath) Then
                xDoc.Load(strPath)
                Dim xNode As XmlNode
                For Each xNode In xDoc(AppName)(strRootNodeName)(strParentName)
                    If xNode.Name.ToLower() = "add" Then
                        If LCase(xNode.Attributes.GetNamedItem("name").Value) = LCase(name) Then
                            xNode.ParentNode.RemoveChild(xNode)
                            xDoc.Save(strPath)
                            Return True
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            strErrorMessage = ex.Message
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Overwrites the value attribute of the first match. A missing file returns False without
    ''' creating one, and a matching element with no value attribute throws and returns False.
    ''' </summary>
    Private Function UpdateValue(ByVal name As String, ByVal value As String) As Boolean
        Try
            Dim xDoc As New XmlDocument()
            xDoc.XmlResolver = Nothing
            If File.Exists(strPath) Then
                xDoc.Load(strPath)
                Dim xNode As XmlNode
                For Each xNode In xDoc(AppName)(strRootNodeName)(strParentName)
                    If xNode.Name.ToLower() = "add" Then
                        If LCase(xNode.Attributes.GetNamedItem("name").Value) = LCase(name) Then
                            xNode.Attributes.GetNamedItem("value").Value = value
                            xDoc.Save(strPath)
                            Return True
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            value = ""
            strErrorMessage = ex.Message
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Builds one table, tblItems, with a row per add element, each attribute value passed through
    ''' objStr.DeXml. Columns come only from the attributes of the first add element, so an element
    ''' carrying an attribute the first lacks fails at dr(xa.Name) and is rethrown. A missing file
    ''' gets the empty skeleton written and the method returns Nothing.
    ''' </summary>
    Public Function GetDataSet() As DataSet
        ' this approach is good for settings or menuitems or accesslists but not generic enough for other 
        ' xml data.
        Try
            Dim xDoc As New XmlDocument()
            xDoc.XmlResolver = Nothing
            If File.Exists(strPath) Then
                xDoc.Load(strPath)
                Dim ds As New DataSet()
                ds.Tables.Add(New DataTable("tblItems"))
                ' The string indexer finds the first child element named exactly "add",
                ' case-sensitive, while the loop below compares lower-cased names.
                Dim xNode As XmlNode = xDoc(AppName)(strRootNodeName)(strParentName)("add")
                If Not xNode Is Nothing Then
                    Dim xAttr As XmlAttribute
                    For Each xAttr In xNode.Attributes
                        ds.Tables(0).Columns.Add(New DataColumn(xAttr.Name))
                    Next
                End If
                Dim dr As DataRow
                Dim xa As XmlAttribute
                Dim objStr As New clsStrings()
                For Each xNode In xDoc(AppName)(strRootNodeName)(strParentName)
                    If xNode.Name.ToLower() = "add" Then
                        dr = ds.Tables(0).NewRow
                        For Each xa In xNode.Attributes
                            dr(xa.Name) = objStr.DeXml(xNode.Attributes.GetNamedItem(xa.Name).Value)
                        Next
                        ds.Tables(0).Rows.Add(dr)
                    End If
                Next
                Return ds
            Else
                ' create datastore with empty root node if it does not exists.
                BuildXml()
            End If
        Catch ex As Exception
            ' Only ex.Message is carried into the new exception's text; the caught exception
            ' itself is not attached.
            Throw New Exception("ERROR Reading XML at " & strPath & vbCrLf & "<BR>(" & ex.Message & ")")
        End Try
        Return Nothing
    End Function
End Class
End Namespace
