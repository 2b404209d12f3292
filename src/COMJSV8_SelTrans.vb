''' <summary>
''' Translates the current Word selection through the external engine, either as one block whose
''' result stays on the clipboard, or paragraph by paragraph with each result written back over its
''' source text. Main checks for an open document and, for in-place mode, an optional confirmation
''' dialog, then initialises the engine and shows a progress dialog whose flag can cancel the run
''' between paragraphs. Each paragraph is split around inline shapes; each segment is trimmed,
''' copied, translated and read back from the clipboard. A failed segment is italicised and stops
''' the run, and every exit ends with a closing engine state call.
''' </summary>
Module COMJSV8_SelTrans
    Sub Main()
        Dim nPara As Long
        Dim nParaMax As Long
        Dim bParaChange As Boolean
        Dim bTransDone As Boolean
        Dim nShapeCount As Long
        Dim EndPara As Integer

        Dim ParaRange As Microsoft.Office.Interop.Word.Range
        Dim WordRange As Microsoft.Office.Interop.Word.Range
        Dim RangeStart As Integer
        Dim RangeEnd As Integer
        Dim CopyRange As Microsoft.Office.Interop.Word.Range
        Dim nTrim As Integer

        Dim strCutString As String
        '各翻訳機能共有ダイアログ
        Dim formAssert As New COMJB7_AssertDialog
        '翻訳経過ダイアログ
        Dim formTransKeika As New COMJB7_TransKeikaDlg
        '翻訳完了ダイアログ
        Dim formComplete As New COMJB7_CompleteDialog

        Dim i1 As Long
        Dim i2 As Integer
        Dim StartPara As Integer

        Dim lRet As Long

        ' Errors raised before the switch to Resume Next jump to ENDsub, which still makes the
        ' closing state call.
        On Error GoTo ENDsub
        ' With no document open, Main beeps and skips straight to ENDsub, so the engine is never
        ' initialised or closed.
        If oWord.Documents.Count = 0 Then
            Beep()
            GoTo ENDsub
        End If

        ' The confirmation dialog guards only in-place translation, which changes the document;
        ' gbCanceled is checked after the dialog closes.
        If regDataNew.bSelToClipboard = False Then
            If regDataNew.bDisplayAlert = True Then
                formAssert.ShowDialog()
                If gbCanceled = True Then
                    GoTo ENDsub
                End If
            End If
        End If

        ' From here on, errors are skipped silently, so a failing interop or engine call does not
        ' stop the loop, except from the copy to the read-back of an in-place segment.
        On Error Resume Next

        REM --------------------------------------------------
        REM 範囲の取得
        REM --------------------------------------------------
        CopyRange = oWord.ActiveWindow.Selection.Range
        ' In clipboard mode the loop runs once, with the whole selection as its range.
        If regDataNew.bSelToClipboard = True Then
            nParaMax = 1
        Else
            nParaMax = CopyRange.Paragraphs.Count
        End If
        ' The state call and the initialisation happen before the progress dialog appears, and are
        ' paired with JSWordClose and the final state call at the end.
        JSWordKjdllState(L_Select(regDataNew.nCJJC_Sel), "Set", "MutexTrans", 1000)

        JSWordAppInitial(L_Select(regDataNew.nCJJC_Sel), 1)
        formTransKeika.Show()

        bTransDone = False
        nPara = 0
        REM-------------------------------------------------
        REM 段落のループ開始です
        REM-------------------------------------------------
        While nPara < nParaMax
            nPara = nPara + 1
            ' DoEvents lets the progress dialog handle input so that its bSelTransFlag can turn
            ' True; the flag is checked once per paragraph, and leaving the loop goes through
            ' EndTrans.
            System.Windows.Forms.Application.DoEvents()
            If formTransKeika.bSelTransFlag = True Then
                'リボンからここまでに取っておいた処理待ちをキャンセルする
                Exit While
            End If

            If regDataNew.bSelToClipboard = True Then
                ParaRange = CopyRange
            Else
                If nParaMax = 1 Then
                    ParaRange = CopyRange
                ElseIf nPara = nParaMax Then
                    ParaRange = CopyRange
                    ParaRange.SetRange(ParaRange.Paragraphs.Item(nPara).Range.Start, ParaRange.End)
                Else
                    ParaRange = CopyRange.Paragraphs.Item(nPara).Range
                End If
            End If

            ' These bounds are saved because WordRange points at the same object as ParaRange, and
            ' its SetRange, MoveStart and MoveEnd calls change ParaRange too.
            StartPara = ParaRange.Start
            EndPara = ParaRange.End

            nShapeCount = ParaRange.InlineShapes.Count
            bParaChange = False
            If nShapeCount >= 1 And regDataNew.bSelToClipboard = False Then
                bParaChange = True
            End If
            ' Segments run from last to first, so replacing one segment's text does not move the
            ' shapes that bound the earlier segments.
            For i1 = nShapeCount To 0 Step -1
                If (bParaChange = True) Then
                    If i1 = 0 Then
                        ' For example, with 2 shapes: i1=2 covers the end of shape 2 to the
                        ' paragraph end, i1=1 covers shape 1 to shape 2, and i1=0 covers the
                        ' paragraph start to shape 1.
                        RangeStart = ParaRange.Start
                        RangeEnd = ParaRange.InlineShapes.Item(i1 + 1).Range.Start
                    Else
                        RangeStart = ParaRange.InlineShapes.Item(i1).Range.End
                        If i1 < nShapeCount Then
                            RangeEnd = ParaRange.InlineShapes.Item(i1 + 1).Range.Start
                        Else
                            RangeEnd = ParaRange.End
                        End If
                    End If
                    WordRange = ParaRange
                    WordRange.SetRange(RangeStart, RangeEnd)
                Else
                    WordRange = ParaRange
                End If
                With WordRange
                    ' Hidden text is left out of Text here, so the trim counts below are based on
                    ' visible text only.
                    .TextRetrievalMode.IncludeHiddenText = False
                End With
                strCutString = WordRange.Text
                ' A segment of at most two characters that starts with a control character, such
                ' as a lone paragraph mark, is skipped.
                If (Len(strCutString) <= 2) And (Left(strCutString, 1) < " ") Then
                Else
                    nTrim = 0
                    '段落始まりの半角スペース、改行、隠し文字の除去処理
                    For i2 = 1 To Len(strCutString)
                        If (Mid(strCutString, i2, 1) < " ") Then
                            nTrim = i2
                        Else
                            Exit For
                        End If
                    Next
                    WordRange.TextRetrievalMode.IncludeHiddenText = True
                    If (nTrim > 0) Then
                        WordRange.MoveStart(Microsoft.Office.Interop.Word.WdUnits.wdCharacter, nTrim)
                    End If
                    nTrim = 0
                    ' This counts trailing characters below a space; for "abc" & vbCr, the loop
                    ' stops at i2 = 3 with nTrim = 1, so the end moves back 1 character.
                    For i2 = Len(strCutString) To 1 Step -1
                        If (Mid(strCutString, i2, 1) < " ") Then
                            nTrim = Len(strCutString) - i2 + 1
                        Else
                            Exit For
                        End If
                    Next
                    If (nTrim > 0) Then
                        WordRange.MoveEnd(Microsoft.Office.Interop.Word.WdUnits.wdCharacter, -nTrim)
                    End If
                    WordRange.TextRetrievalMode.IncludeHiddenText = False
                    strCutString = WordRange.Text
                    ' A segment made only of control characters trims to "" and is skipped without
                    ' calling the engine.
                    If strCutString = "" Then
                        GoTo CONTINUE_ForNext
                    End If
                    JSWordKjdllState(L_Select(regDataNew.nCJJC_Sel), "Set", "ClipTransInvoke", 1)

                    ' The segment goes to the engine through the clipboard, and the translated
                    ' text is read back from the clipboard. In place, a failed step from here to
                    ' the read-back is handled like an engine failure.
                    Err.Clear()
                    WordRange.Copy()
                    If regDataNew.bSelToClipboard = True Then
                        'クリップボードにまるごと上書き
                        If JSWordClipTransClip(L_Select(regDataNew.nCJJC_Sel), 0, 1) < 0 Then
                            GoTo EndTrans
                        End If
                        bTransDone = True
                    Else

                        ' In Word, Hidden is -1 when the text is hidden and wdUndefined when the
                        ' setting is mixed. The text is already on the clipboard when the range is
                        ' deleted.
                        If WordRange.Characters(1).Font.Hidden = Microsoft.Office.Interop.Word.WdConstants.wdUndefined Or WordRange.Characters(1).Font.Hidden = -1 Then
                            WordRange.Delete()
                        End If
                        lRet = JSWordClipTransClip(L_Select(regDataNew.nCJJC_Sel), 0, 1)
                        ' Only a positive return counts as success here; zero or a negative value
                        ' italicises the segment and stops the run.
                        If lRet > 0 Then
                            Dim i3 As Integer
                            Dim sCopyBuf As String
                            sCopyBuf = My.Computer.Clipboard.GetText()
                            ' Err.Number reflects any error since Err.Clear, including errors from
                            ' the copy, the delete and the engine call, not only from GetText.
                            If Err.Number <> 0 Then
                                WordRange.Font.Italic = True
                                GoTo EndTrans
                            End If

                            ' Line breaks become a space and a vertical tab, which is Word's
                            ' manual line break, so the result stays in one paragraph; "a" &
                            ' vbCrLf & "b" becomes "a", a space, a vertical tab, then "b".
                            For i3 = 1 To Len(sCopyBuf)
                                If Asc(Mid(sCopyBuf, i3, 1)) = 10 Then Mid(sCopyBuf, i3, 1) = vbVerticalTab
                                If Asc(Mid(sCopyBuf, i3, 1)) = 13 Then Mid(sCopyBuf, i3, 1) = " "
                            Next
                            i3 = Len(sCopyBuf)
                            ' This drops trailing characters with codes 0 to 32, so "abc " &
                            ' vbVerticalTab becomes "abc"; an all-blank result becomes "" and
                            ' empties the range.
                            Do While i3 >= 1
                                If Asc(Mid(sCopyBuf, i3, 1)) >= 0 And Asc(Mid(sCopyBuf, i3, 1)) <= 32 Then
                                    i3 = i3 - 1
                                Else
                                    Exit Do
                                End If
                            Loop
                            sCopyBuf = Left(sCopyBuf, i3)
                            WordRange.Text = sCopyBuf

                            ' An engine name ending in "3" gets the Latin language and font
                            ' properties, and any other name gets the far-east ones; both values
                            ' come from column 1 of the lookup arrays.
                            If Right(L_Select(regDataNew.nCJJC_Sel), 1) <> "3" Then
                                WordRange.LanguageIDFarEast = L_Select_LangID(regDataNew.nCJJC_Sel, 1)
                                WordRange.Font.NameFarEast = L_Select_Font(regDataNew.nCJJC_Sel, 1)
                            Else
                                WordRange.LanguageID = L_Select_LangID(regDataNew.nCJJC_Sel, 1)
                                WordRange.Font.Name = L_Select_Font(regDataNew.nCJJC_Sel, 1)
                            End If
                            ' The clipboard is emptied after each written segment, so it does not
                            ' keep the translated text once Main moves on.
                            My.Computer.Clipboard.Clear()
                        Else
                            WordRange.Font.Italic = True
                            GoTo EndTrans
                        End If
                    End If
                End If
' ParaRange is reset to the saved bounds before the next segment, because WordRange's changes
' moved the shared range object.
CONTINUE_ForNext:
                REM-------------------------------------------------
                REM 段落のループのおわり
                REM-------------------------------------------------

                ParaRange.SetRange(StartPara, EndPara)
            Next i1

        End While
EndTrans:
        ' This point is reached after the last paragraph, on cancel, or on a failed segment; it
        ' closes the engine and lets the progress dialog finish.
        JSWordClose(L_Select(regDataNew.nCJJC_Sel))
        formTransKeika.Atoshimatu()
        ' The completion dialog appears only in clipboard mode, after a successful translation,
        ' and only when enabled in the settings.
        If regDataNew.bSelToClipboard = True Then
            If bTransDone = True Then
                If regDataNew.bDisplayCompleteMessage = True Then
                    formComplete.ShowDialog()
                End If
            End If
        End If

ENDsub:
        ' This runs on every exit path, including the early no-document path and the cancel path.
        JSWordKjdllState(L_Select(regDataNew.nCJJC_Sel), "Get", "MutexTrans", 0)

    End Sub
End Module
