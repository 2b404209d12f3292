Imports Word = Microsoft.Office.Interop.Word

''' <summary>The range translation (範囲) and the full translation (全文), through the engine stand-in.</summary>
Public Class TranslationTests

    ''' <summary>
    ''' Returns paragraph n without its closing paragraph mark, so font and language are read from
    ''' the paragraph's text alone.
    ''' </summary>
    Private Shared Function Paragraph(ByVal n As Integer) As Word.Range
        Dim text As Word.Range = Doc.Content.Paragraphs.Item(n).Range
        text.MoveEnd(Word.WdUnits.wdCharacter, -1)
        Return text
    End Function

    <Fact>
    Public Sub InPlaceAfterConfirmationEachParagraphStaysItsOwnWithTheTargetFontAndLocale()
        ' Three paragraphs of two, one and two characters; the run must keep them as three
        ' separate paragraphs.
        Dim original As String = "あい" & vbCr & "う" & vbCr & "えお" & vbCr
        Dim ribbon As WordJSV82007Ribbon = Start(8, original, savedDirection:=2)
        regDataNew.bSelToClipboard = False
        ' With the alert on, a confirmation dialog appears before the in-place run.
        regDataNew.bDisplayAlert = True
        Doc.ActiveWindow.Selection.SetRange(0, Doc.Content.End)
        ' Pressing Cancel on the confirmation must leave the document exactly as it was.
        OnShown(Of COMJB7_AssertDialog)(Sub(f) f.Cancel_Button.PerformClick())
        ribbon.SelTransBTN.PerformClick()
        Assert.Equal(original, AllText())

        OnShown(Of COMJB7_AssertDialog)(Sub(f) f.OK_Button.PerformClick())
        ribbon.SelTransBTN.PerformClick()
        ' Each paragraph gets its own prefix, so each was sent and replaced separately, and every
        ' paragraph mark survives.
        Assert.Equal("[54]あい" & vbCr & "[54]う" & vbCr & "[54]えお" & vbCr, AllText())
        For n As Integer = 1 To 3
            Assert.Equal("Gulim", Paragraph(n).Font.NameFarEast)
            ' 1042 and 1033 are the standard Windows locale IDs for Korean and US English.
            Assert.Equal(1042, Paragraph(n).LanguageIDFarEast)
        Next

        ' A second Start with a different first argument checks that the font and locale follow
        ' that setting.
        ribbon = Start(1, "abc" & vbCr, savedDirection:=2)
        ' The span 0 to 4 covers "abc" and its paragraph mark.
        TranslateInPlace(ribbon.SelTransBTN, 0, 4)
        Assert.Equal("[53]abc" & vbCr, AllText())
        Assert.Equal("Times New Roman", Paragraph(1).Font.Name)
        Assert.Equal(1033, Paragraph(1).LanguageID)
    End Sub

    <Fact>
    Public Sub TextOnEachSideOfAnInlinePictureIsTranslatedApart()
        Dim ribbon As WordJSV82007Ribbon = Start(8, "あ" & ChrW(1) & "い" & vbCr, savedDirection:=2)
        TranslateInPlace(ribbon.SelTransBTN, 0, 4)
        ' The character on each side of ChrW(1) is prefixed separately, and ChrW(1) stays where it
        ' was.
        Assert.Equal("[54]あ" & ChrW(1) & "[54]い" & vbCr, AllText())
    End Sub

    <Fact>
    Public Sub HiddenTextAtTheStartIsRemovedAndTheTranslationTakesItsPlace()
        Dim ribbon As WordJSV82007Ribbon = Start(8, "隠しtext" & vbCr, savedDirection:=2)
        Dim hidden As Word.Range = Doc.Content
        ' Hides the first two characters, "隠し", of the seven-character paragraph.
        hidden.SetRange(0, 2)
        hidden.Font.Hidden = True
        TranslateInPlace(ribbon.SelTransBTN, 0, 7)
        Assert.Equal("[54]text" & vbCr, AllText())
        ' Word reports 0 for False, so no hidden text remains anywhere in the content.
        Assert.Equal(0, Doc.Content.Font.Hidden)
    End Sub

    <Fact>
    Public Sub AnEmptyParagraphIsNotSent()
        Dim ribbon As WordJSV82007Ribbon = Start(8, "あ" & vbCr & vbCr & "い" & vbCr, savedDirection:=2)
        TranslateInPlace(ribbon.SelTransBTN, 0, 5)
        ' The empty middle paragraph keeps no prefix and stays empty.
        Assert.Equal("[54]あ" & vbCr & vbCr & "[54]い" & vbCr, AllText())
    End Sub

    <Fact>
    Public Sub WhenTheEngineRefusesTheTextIsSetInItalicAndTheRunStops()
        Array.Clear(L_Select, 0, L_Select.Length)
        ' Unlike the other tests, this Start call passes no savedDirection.
        Dim ribbon As WordJSV82007Ribbon = Start(0, "あ" & vbCr & "い" & vbCr)
        TranslateInPlace(ribbon.SelTransBTN, 0, 4)
        Assert.Equal("あ" & vbCr & "い" & vbCr, AllText())
        ' Word reports -1 for True: only the first paragraph is marked, and the second is never
        ' reached.
        Assert.Equal(-1, Paragraph(1).Font.Italic)
        Assert.Equal(0, Paragraph(2).Font.Italic)
    End Sub

    <Fact>
    Public Sub ClipboardModeLeavesTheDocumentAndTellsOnlyWhenAsked()
        Dim ribbon As WordJSV82007Ribbon = Start(8, "あ" & vbCr & "い" & vbCr, savedDirection:=2)
        Doc.ActiveWindow.Selection.SetRange(0, 4)
        For Each tell As Boolean In {False, True}
            regDataNew.bSelToClipboard = True
            regDataNew.bDisplayCompleteMessage = tell
            ' told reports whether the completion dialog was shown during the run.
            Dim told = OnShown(Of COMJB7_CompleteDialog)(Sub(f) f.OK_Button.PerformClick())
            ribbon.SelTransBTN.PerformClick()
            Assert.Equal(tell, told())
            ' The clipboard uses CRLF between lines and has no trailing break, while the document
            ' stays unchanged.
            Assert.Equal("[54]あ" & vbCrLf & "い", Clipboard.GetText())
            Assert.Equal("あ" & vbCr & "い" & vbCr, AllText())
        Next
    End Sub

    <Fact>
    Public Sub CancelInTheProgressWindowStopsBeforeTheNextParagraph()
        Dim ribbon As WordJSV82007Ribbon = Start(8, "あ" & vbCr & "い" & vbCr & "う" & vbCr, savedDirection:=2)
        ' Cancel is pressed as soon as the progress window appears.
        OnShown(Of COMJB7_TransKeikaDlg)(Sub(f) f.Cancel_Button.PerformClick(), interval:=1)
        Threading.Thread.Sleep(20)
        TranslateInPlace(ribbon.SelTransBTN, 0, 6)
        ' Only the end is checked, because how many earlier paragraphs are translated before the
        ' cancel lands depends on timing.
        Assert.EndsWith(vbCr & "う" & vbCr, AllText())
    End Sub

    <Fact>
    Public Sub FullTranslationTranslatesEveryParagraphFromTheCursor()
        Dim ribbon As WordJSV82007Ribbon = Start(8, "あ" & vbCr & "い" & vbCr & "う" & vbCr, savedDirection:=2)
        ' A collapsed cursor at position 1 inside the first paragraph is enough to translate all
        ' three.
        TranslateInPlace(ribbon.ALLTransBTN, 1, 1)
        Assert.Equal("[54]あ" & vbCr & "[54]い" & vbCr & "[54]う" & vbCr, AllText())
    End Sub
End Class
