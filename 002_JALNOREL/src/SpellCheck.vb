Imports System.Collections.Specialized
Imports WeCantSpell.Hunspell

Namespace Word
    ''' <summary>
    ''' Persian spelling through Hunspell with the fa_IR dictionary in the program's folder.
    ''' </summary>
    Public Class SpellCheck
        ''' <summary>
        ''' The Hunspell word list that both lookups share. The constructor loads it once, so every
        ''' check and suggestion afterwards reads the same dictionary.
        ''' </summary>
        Dim objWordList As WordList

        Sub New()
            ' Both files must sit beside the executable. They are read here, so a missing file
            ' makes construction fail, not a later lookup.
            objWordList = WordList.CreateFromFiles(Application.StartupPath & "/fa_IR.dic", Application.StartupPath & "/fa_IR.aff")
        End Sub

        Public Function CheckSpelling(ByVal word As String) As Boolean
            Return objWordList.Check(word)
        End Function

        Public Function GetSpellingSuggestions(ByVal word As String) As StringCollection
            Dim arrSuggestions As New StringCollection
            ' Suggestions keep the order that Suggest yields them in. With no suggestions, the
            ' collection comes back empty, not Nothing.
            For Each strWord As String In objWordList.Suggest(word)
                arrSuggestions.Add(strWord)
            Next
            Return arrSuggestions
        End Function
    End Class
End Namespace
