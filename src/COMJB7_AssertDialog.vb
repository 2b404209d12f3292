''' <summary>
''' Asks whether the original text may be replaced by its translation. OK sets gbCanceled to False;
''' Cancel or closing the dialog leaves it True, and SelTrans stops.
''' </summary>
Public Class COMJB7_AssertDialog

    Private Sub COMJB7_AssertDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        gbCanceled = True
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        gbCanceled = False
    End Sub
End Class
