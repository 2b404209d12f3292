''' <summary>
''' 翻訳完了: tells that a translation to the clipboard is done; OK closes it.
''' </summary>
Public Class COMJB7_CompleteDialog
End Class
