' Makes strings safe to embed by swapping sensitive characters for marker text and back. There are
' three pairs of methods: quotes, URL-sensitive characters and XML-sensitive characters. Each pair
' reads the same field pairs, with the decoder reversing the encoder's replacements in the same
' order. Input that already contains a marker text decodes into the character, so a round trip is
' exact only when no marker appears in the original.
Namespace Strings
Public Class clsStrings

#Region " Properties "

    ''' <summary>
    ''' Each character field is paired with the replacement field that follows it; changing one side
    ''' of a pair breaks decoding of stored text.
    ''' </summary>
    Private strQ As String = "'"
    Private strQrep As String = "%q%"
    Private strDQ As String = """"
    Private strDQrep As String = "%dq%"
    Private strS As String = "/"
    Private strDS As String = "~"
    Private strBS As String = "\"
    Private strDBS As String = "|"
    Private strEQ As String = "="
    Private strDEQ As String = "e-q"
    Private strPS As String = "+"
    Private strDPS As String = "p-s"
    Private strAND As String = "&"
    Private strDAND As String = "a-n"
    Private strBR As String = vbCrLf
    Private strDBR As String = "b-r"

    Private strSXml As String = "/"
    Private strDSXml As String = "-sl-"
    Private strBSXml As String = "\"
    Private strDBSXml As String = "-bs-"
    Private strEQXml As String = "="
    Private strDEQXml As String = "-eq-"
    Private strANDXml As String = "&"
    Private strDANDXml As String = "-an-"
    Private strStartTagXml As String = "<"
    Private strDStartTagXml As String = "-st-"
    Private strEndTagXml As String = ">"
    Private strDEndTagXml As String = "-en-"

#End Region

#Region " Method "

    ''' <summary>
    ''' Example: It's "x" becomes It%q%s %dq%x%dq%.
    ''' </summary>
    Public Function EnCode(ByVal strString As String) As String

        strString = strString.Replace(strQ, strQrep)
        strString = strString.Replace(strDQ, strDQrep)

        Return strString

    End Function

    Public Function DeCode(ByVal strString As String) As String

        strString = strString.Replace(strQrep, strQ)
        strString = strString.Replace(strDQrep, strDQ)

        Return strString

    End Function

    ''' <summary>
    ''' Example: 'a/b=c' becomes 'a~be-qc', and DeUrl turns it back into 'a/b=c'.
    ''' </summary>
    Public Function EnUrl(ByVal strString As String) As String


        strString = strString.Replace(strS, strDS)
        strString = strString.Replace(strBS, strDBS)
        strString = strString.Replace(strEQ, strDEQ)
        strString = strString.Replace(strAND, strDAND)
        ' Only the CR LF pair is replaced; a lone CR or LF passes through unchanged.
        strString = strString.Replace(strBR, strDBR)
        strString = strString.Replace(strPS, strDPS)

        Return strString


    End Function

    Public Function DeUrl(ByVal strString As String) As String
        ' Empty input returns at once.
        If strString = "" Then Return ""
        strString = strString.Replace(strDS, strS)
        strString = strString.Replace(strDBS, strBS)
        strString = strString.Replace(strDEQ, strEQ)
        strString = strString.Replace(strDAND, strAND)
        strString = strString.Replace(strDBR, strBR)
        strString = strString.Replace(strDPS, strPS)

        Return strString


    End Function

    ''' <summary>
    ''' Example: '&lt;a href=x/&gt;' becomes '-st-a href-eq-x-sl--en-'.
    ''' </summary>
    Public Function EnXml(ByVal strString As String) As String

        strString = strString.Replace(strSXml, strDSXml)
        strString = strString.Replace(strBSXml, strDBSXml)
        strString = strString.Replace(strEQXml, strDEQXml)
        strString = strString.Replace(strANDXml, strDANDXml)

        strString = strString.Replace(strStartTagXml, strDStartTagXml)
        strString = strString.Replace(strEndTagXml, strDEndTagXml)

        Return strString


    End Function

    Public Function DeXml(ByVal strString As String) As String

        strString = strString.Replace(strDSXml, strSXml)
        strString = strString.Replace(strDBSXml, strBSXml)
        strString = strString.Replace(strDEQXml, strEQXml)
        strString = strString.Replace(strDANDXml, strANDXml)

        strString = strString.Replace(strDStartTagXml, strStartTagXml)
        strString = strString.Replace(strDEndTagXml, strEndTagXml)

        Return strString

    End Function

#End Region

End Class
End Namespace
