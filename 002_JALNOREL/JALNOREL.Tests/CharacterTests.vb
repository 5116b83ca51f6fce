Imports JALNOREL

<TestFixture>
Public Class CharacterTests
    Private Function Shaped(ByVal text As String) As String
        Return String.Join(" ", clsChrManagement.decisionChar(text).Select(Function(c) Hex(c)))
    End Function

    <Test>
    Public Sub LettersTakeTheFormOfHowTheyJoin()
        ' beh alone, then beh-beh-beh: initial, medial, final.
        Assert.That(Shaped("ب"), [Is].EqualTo("FE8F"))
        Assert.That(Shaped("ببب"), [Is].EqualTo("FE91 FE92 FE90"))
        ' Alef never joins the next letter: the beh after it starts anew, the one before ends on it.
        Assert.That(Shaped("باب"), [Is].EqualTo("FE91 FE8E FE8F"))
        ' Persian pe, gaf, farsi yeh, and zhe (joins only the letter before).
        Assert.That(Shaped("پگی"), [Is].EqualTo("FB58 FB95 FBFD"))
        Assert.That(Shaped("بژ"), [Is].EqualTo("FE91 FB8B"))
        ' Hamza joins nothing; harakat and tatweel pass the joining on.
        Assert.That(Shaped("بءب"), [Is].EqualTo("FE8F FE80 FE8F"))
        Assert.That(Shaped("بَـب"), [Is].EqualTo("FE91 64E 640 FE90"))
    End Sub

    <Test>
    Public Sub OtherCharactersKeepTheirCode()
        ' A space or a Latin letter breaks the joining; one code per character.
        Assert.That(Shaped(" ب a1"), [Is].EqualTo("20 FE8F 20 61 31"))
    End Sub

    <Test>
    Public Sub MeasureGivesTheBoundsOfTheText()
        Using bmp As New Bitmap(50, 50), g As Graphics = Graphics.FromImage(bmp), fnt As New Font("DejaVu Sans", 20, GraphicsUnit.Pixel)
            Assert.That(MeasureCharacterRangesRegions(g, ChrW(&HFE8F), fnt).Width, [Is].GreaterThan(0))
            Assert.That(MeasureCharacterRangesRegions(g, "", fnt), [Is].EqualTo(RectangleF.Empty))
        End Using
    End Sub

    <Test>
    Public Sub BuildWritesOneImageForEachShapedGlyph()
        Using frm As New frmMain
            frm.Show()
            frm.lstSelectedFonts.Items.Add("DejaVu Sans(13)")
            Dim strOutput As String = Application.StartupPath & "/Output/"
            For Each strFile As String In Directory.GetFiles(strOutput, "fonts_*")
                File.Delete(strFile)
            Next
            CallMember(frm, "generateCharacters", "سلام")
            ' " سلام ": space, seen initial, lam medial, alef final, meem isolated, space.
            Dim arrFiles = Directory.GetFiles(strOutput, "fonts_*").Select(Function(f) Path.GetFileName(f))
            Assert.That(arrFiles, [Is].EquivalentTo({"fonts_1_32.font", "fonts_1_65203.font", "fonts_1_65248.font", "fonts_1_65166.font", "fonts_1_65249.font"}))
        End Using
    End Sub
End Class
