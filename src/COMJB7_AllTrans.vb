''' <summary>
''' Translates the whole main text of the active document: it makes the whole document the selection
''' and hands it to the range translation, so the confirmation, progress, engine calls and replacement
''' are the same. With no document open, SelTrans beeps and translates nothing.
''' </summary>
Module COMJB7_AllTrans
    Sub Main()
        If oWord.Documents.Count > 0 Then
            oWord.ActiveDocument.Content.Select()
        End If
        Call COMJSV8_SelTrans.Main()
    End Sub
End Module
