Imports JALNOREL

<TestFixture>
Public Class SpellCheckTests
    <Test>
    Public Sub PersianWordsAreCheckedAndMisspellingsGetSuggestions()
        ' A known word must pass, the same word with an extra letter must fail, and that known
        ' word must be among the suggestions for it.
        Dim objChecker As New Word.SpellCheck
        Assert.That(objChecker.CheckSpelling("کتاب"), [Is].True)
        Assert.That(objChecker.CheckSpelling("کتابث"), [Is].False)
        Assert.That(objChecker.GetSpellingSuggestions("کتابث"), Has.Member("کتاب"))
    End Sub

    ''' <summary>Lets Timer1 tick until the condition holds or ten seconds pass.</summary>
    Private Function TickUntil(ByVal condition As Func(Of Boolean)) As Boolean
        ' DoEvents lets UI messages and timers run while the checker thread works, and the 20 ms
        ' sleep keeps the loop from spinning; the 10 second deadline ends the wait.
        Dim dtEnd As Date = Now.AddSeconds(10)
        While Not condition() AndAlso Now < dtEnd
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        ' The condition is checked once more at the end, so the caller asserts the real state,
        ' which is False after a timeout.
        Return condition()
    End Function

    <Test>
    Public Sub SpellCheckSelectsAnUnknownWordAndConfirmReplacesIt()
        Using frm As New frmMain
            frm.Show()
            ' The text has three unknown words after a known one, and the last two are the same
            ' word.
            frm.txtPreview.Text = "این کتابثث دفترث دفترث"
            ClickOn(frm.picSpellChecker)
            Assert.That(TickUntil(Function() frm.lstSuggestion.Visible), [Is].True)
            ' The checker stops at the first unknown word and selects it.
            Assert.That(frm.txtPreview.SelectedText, [Is].EqualTo("کتابثث"))
            Assert.That(frm.lstSuggestion.Items, Has.Member("کتاب"))

            frm.lstSuggestion.SelectedItem = "کتاب"
            ClickOn(frm.picConfirmSuggestion)
            ' The shorter word moves the next unknown word, which is still taken from its own place.
            Assert.That(TickUntil(Function() frm.lstSuggestion.Visible), [Is].True)
            ' The 6-letter word became a 4-letter one, so the next word starts at 3 + 1 + 4 + 1 =
            ' 9, not at the old 11.
            Assert.That(frm.txtPreview.SelectionStart, [Is].EqualTo("این کتاب ".Length))
            ' The two remaining words are replaced in turn, each time waiting for either the next
            ' suggestion list or the done icon.
            For i As Integer = 1 To 2
                frm.lstSuggestion.SelectedItem = "دفتر"
                ClickOn(frm.picConfirmSuggestion)
                TickUntil(Function() frm.lstSuggestion.Visible Or frm.picSuggestionDone.Visible)
            Next
            Assert.That(TickUntil(Function() frm.picSuggestionDone.Visible), [Is].True)
            Assert.That(frm.txtPreview.Text, [Is].EqualTo("این کتاب دفتر دفتر"))
            Assert.That(frm.lstSuggestion.Visible, [Is].False)
        End Using
    End Sub

    <Test>
    Public Sub IgnoreGoesToTheNextWordAndCancelStops()
        Using frm As New frmMain
            frm.Show()
            frm.txtPreview.Text = "کتابث و دفترث"
            ClickOn(frm.picSpellChecker)
            Assert.That(TickUntil(Function() frm.lstSuggestion.Visible), [Is].True)
            ' Confirm with no suggestion chosen only asks for one.
            Answering(Sub() ClickOn(frm.picConfirmSuggestion), DialogResult.OK)
            ' The text is unchanged, because no suggestion was chosen.
            Assert.That(frm.txtPreview.Text, [Is].EqualTo("کتابث و دفترث"))

            ClickOn(frm.picIgnoreSuggestion)
            Assert.That(TickUntil(Function() frm.txtPreview.SelectedText = "دفترث" AndAlso frm.lstSuggestion.Visible), [Is].True)
            ' Cancel ends the checker's thread.
            Dim checker As Threading.Thread = GetType(frmMain).GetField("threadSpellChecker", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm)
            ClickOn(frm.picCancelSuggestion)
            ' Join returns True only if the thread has ended within 5 seconds.
            Assert.That(checker.Join(5000), [Is].True)
            ' The editor is read-only while the check runs and must become editable again after
            ' Cancel.
            Assert.That(TickUntil(Function() Not frm.txtPreview.ReadOnly), [Is].True)
            Assert.That(frm.lstSuggestion.Visible Or frm.picSuggestionDone.Visible, [Is].False)
        End Using
    End Sub
End Class
