''' <summary>
''' 翻訳方向の選択: lists the directions of the installed language set in table order, with the
''' current one selected. The ribbon takes TMListBox.SelectedIndex + 1 as the direction on OK.
''' </summary>
Public Class COMJB7_TMSel

    Private Sub COMJB7_TMSel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        For i As Integer = 1 To L_Select_Num
            TMListBox.Items.Add(L_Select_Str(i))
        Next
        If nCJ_JCSel <= TMListBox.Items.Count Then
            TMListBox.SelectedIndex = nCJ_JCSel - 1
        End If
    End Sub
End Class
