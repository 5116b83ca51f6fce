''' <summary>
''' Walks the text word by word and reports each misspelling to the parent form through
''' iStartSelect, iLengthSelect and arrSuggestions.
''' </summary>
Public Class spellChecker

    Dim strWords As String = ""
    Public bolActivate As Boolean = False
    Dim objChecker As Word.SpellCheck
    Dim objFormParent As frmMain

    Sub New(ByVal words As String, ByVal parent As frmMain)
        objFormParent = parent
        objChecker = New JALNOREL.Word.SpellCheck
        bolActivate = True

        'remove break lines from text
        strWords = words.Replace(vbCrLf, " ").Replace(vbLf, " ").Replace(vbCr, " ")

    End Sub

    Public Sub check()
        objFormParent.bolSuggestionEnd = False
        Dim iStartIndex As Integer = 0
        Dim iTextLength As Integer = objFormParent.txtPreview.Text.Length
        ' Line breaks were turned into spaces in the constructor, so splitting on spaces alone
        ' yields single words.
        For Each word As String In strWords.Split(" ")

            word = word.Trim
            If Not bolActivate Then
                Exit Sub
            End If

            If word <> "" Then
                If Not objChecker.CheckSpelling(word) Then
                    'it was an error so find end of word

                    Dim iStart As Integer = objFormParent.txtPreview.Text.IndexOf(word, iStartIndex)
                    Dim iEnd As Integer = objFormParent.txtPreview.Text.IndexOf(" ", iStart)
                    If objFormParent.txtPreview.Text.IndexOf(vbCrLf, iStart) > -1 AndAlso (iEnd = -1 OrElse objFormParent.txtPreview.Text.IndexOf(vbCrLf, iStart) < iEnd) Then
                        iEnd = objFormParent.txtPreview.Text.IndexOf(vbCrLf, iStart)
                    End If
                    If iEnd = -1 Then
                        iEnd = objFormParent.txtPreview.Text.Length
                    End If

                    ' The next search starts after this word, so a repeated misspelling is found
                    ' at its later position.
                    iStartIndex = iEnd

                    objFormParent.iStartSelect = iStart
                    objFormParent.iLengthSelect = iEnd - iStart
                    objFormParent.arrSuggestions = objChecker.GetSpellingSuggestions(word)

                Else
                    ' A correct word is passed over too, so a later word is not found inside it.
                    iStartIndex = objFormParent.txtPreview.Text.IndexOf(word, iStartIndex) + word.Length
                End If
            End If
            ' This blocks until the form sets iStartSelect back to -1, so the form must reset it
            ' for every word.
            While objFormParent.iStartSelect <> -1
                'wait
            End While
            ' A confirmed suggestion of another length moves the rest of the text by the difference.
            iStartIndex += objFormParent.txtPreview.Text.Length - iTextLength
            iTextLength = objFormParent.txtPreview.Text.Length
        Next
        objFormParent.bolSuggestionEnd = True

    End Sub

End Class
