''' <summary>
''' 翻訳経過: the modeless window shown while paragraphs are translated. Its cancel button sets
''' bSelTransFlag, which SelTrans reads once per paragraph after DoEvents.
''' </summary>
Public Class COMJB7_TransKeikaDlg
    Public bSelTransFlag As Boolean

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        bSelTransFlag = True
    End Sub

    ''' <summary>後始末: closes the window after the run.</summary>
    Public Sub Atoshimatu()
        Me.Close()
    End Sub
End Class
