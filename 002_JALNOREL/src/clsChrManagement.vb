''' <summary>
''' Turns text into the codes of the glyphs it shows: each Persian or Arabic letter becomes its
''' presentation form (isolated, final, initial or medial) by whether it joins the letters beside it.
''' </summary>
Public Class clsChrManagement
    ' Letter -> {code of its isolated form, number of forms}. The forms follow in the order
    ' isolated, final, initial, medial; 1 form joins nothing, 2 forms join only the letter before.
    Private Shared ReadOnly objForms As New Dictionary(Of Char, Integer())
    Private Const K_TATWEEL As Char = ChrW(&H640)

    Shared Sub New()
        ' U+0621 to U+064A without U+063B to U+0640 take U+FE80 onwards one after another.
        Dim intCode As Integer = &HFE80
        For Each ch As Char In "ءآأؤإئابةتثجحخدذرزسشصضطظعغفقكلمنهوىي"
            objForms(ch) = New Integer() {intCode, If(ch = "ء"c, 1, If("آأؤإاةدذرزوى".IndexOf(ch) > -1, 2, 4))}
            intCode += objForms(ch)(1)
        Next
        ' The Persian letters pe, che, zhe, keheh, gaf and farsi yeh.
        Dim arrPersian() As Integer = {&H67E, &HFB56, &H686, &HFB7A, &H698, &HFB8A, &H6A9, &HFB8E, &H6AF, &HFB92, &H6CC, &HFBFC}
        For i As Integer = 0 To arrPersian.Length - 1 Step 2
            objForms(ChrW(arrPersian(i))) = New Integer() {arrPersian(i + 1), If(arrPersian(i) = &H698, 2, 4)}
        Next
    End Sub

    Public Shared Function decisionChar(ByVal text As String) As Integer()
        Dim arrCodes(text.Length - 1) As Integer
        For i As Integer = 0 To text.Length - 1
            arrCodes(i) = AscW(text(i))
            If objForms.ContainsKey(text(i)) Then
                Dim arrForm() As Integer = objForms(text(i))
                Dim bolPrev As Boolean = arrForm(1) > 1 AndAlso joins(neighbour(text, i, -1), 4)
                Dim bolNext As Boolean = arrForm(1) = 4 AndAlso joins(neighbour(text, i, 1), 2)
                arrCodes(i) = arrForm(0) + If(bolNext, If(bolPrev, 3, 2), If(bolPrev, 1, 0))
            End If
        Next
        Return arrCodes
    End Function

    ''' <summary>The nearest character on that side, passing over harakat (U+064B to U+0652).</summary>
    Private Shared Function neighbour(ByVal text As String, ByVal i As Integer, ByVal intStep As Integer) As Char
        i += intStep
        While i >= 0 AndAlso i < text.Length AndAlso text(i) >= ChrW(&H64B) AndAlso text(i) <= ChrW(&H652)
            i += intStep
        End While
        If i < 0 Or i >= text.Length Then Return ChrW(0)
        Return text(i)
    End Function

    ''' <summary>Tatweel joins both sides; a letter joins when it has at least intForms forms.</summary>
    Private Shared Function joins(ByVal ch As Char, ByVal intForms As Integer) As Boolean
        Return ch = K_TATWEEL OrElse (objForms.ContainsKey(ch) AndAlso objForms(ch)(1) >= intForms)
    End Function
End Class

Public Module CharacterMeasure
    ''' <summary>The bounds of the whole text as drawn with the font, or an empty rectangle where
    ''' there is no region.</summary>
    Public Function MeasureCharacterRangesRegions(ByVal g As Graphics, ByVal text As String, ByVal font As Font) As RectangleF
        Dim objFormat As New StringFormat(StringFormat.GenericTypographic)
        objFormat.SetMeasurableCharacterRanges(New CharacterRange() {New CharacterRange(0, text.Length)})
        Dim arrRegions() As Region = g.MeasureCharacterRanges(text, font, New RectangleF(0, 0, 1000, 1000), objFormat)
        If arrRegions.Length = 0 Then Return RectangleF.Empty
        Return arrRegions(0).GetBounds(g)
    End Function
End Module
