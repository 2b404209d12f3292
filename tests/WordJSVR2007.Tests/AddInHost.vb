Imports Word = Microsoft.Office.Interop.Word

''' <summary>
''' Starts the add-in as the host program does: the installer's registry values, a Word document,
''' ThisAddIn, then the ribbon's Load; and answers the dialogs that the add-in shows.
''' </summary>
Friend Module AddInHost
    Friend Const Title As String = "アドイン翻訳"
    Friend Doc As Word.Document

    ''' <summary>
    ''' Starts the add-in with the given language set on a document of the given text, after a
    ''' settings record with savedDirection when it is above 0, or none at all.
    ''' </summary>
    Friend Function Start(ByVal useLanguage As Integer, ByVal text As String, Optional ByVal savedDirection As Integer = 0) As WordJSV82007Ribbon
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(REGENTRY, False)
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey(REGENTRY).SetValue("UseLanguage", CStr(useLanguage))
        Microsoft.Win32.Registry.LocalMachine.CreateSubKey(REGENTRY).SetValue("TITLE", Title)
        If savedDirection > 0 Then
            RegInit()
            regDataNew = regDataOld
            regDataNew.nCJJC_Sel = savedDirection
            RegSave()
        End If
        Dim host As New Word.Application()
        Doc = host.Documents.Add()
        Doc.Content.Text = text
        Dim ribbon As WordJSV82007Ribbon = DirectCast(New ThisAddIn().Start(host)(0), WordJSV82007Ribbon)
        ribbon.RaiseLoad()
        Return ribbon
    End Function

    ''' <summary>The whole document, hidden text included.</summary>
    Friend Function AllText() As String
        Dim all As Word.Range = Doc.Content
        all.TextRetrievalMode.IncludeHiddenText = True
        Return all.Text
    End Function

    ''' <summary>Selects from first to last and presses button, set to replace the text without asking.</summary>
    Friend Sub TranslateInPlace(ByVal button As Microsoft.Office.Tools.Ribbon.RibbonButton, ByVal first As Integer, ByVal last As Integer)
        regDataNew.bSelToClipboard = False
        regDataNew.bDisplayAlert = False
        Doc.ActiveWindow.Selection.SetRange(first, last)
        button.PerformClick()
    End Sub

    ''' <summary>
    ''' Runs answer on the first form of type T that is shown from now on, from a timer of this thread's
    ''' message loop. The function returned stops the watch and tells whether such a form was shown.
    ''' </summary>
    Friend Function OnShown(Of T As Form)(ByVal answer As Action(Of T), Optional ByVal interval As Integer = 10) As Func(Of Boolean)
        Dim seen As Boolean
        Dim watch As New Timer With {.Interval = interval}
        AddHandler watch.Tick, Sub()
                                   Dim shown As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
                                   If shown IsNot Nothing Then
                                       watch.Stop()
                                       seen = True
                                       answer(shown)
                                   End If
                               End Sub
        watch.Start()
        Return Function()
                   watch.Stop()
                   Return seen
               End Function
    End Function
End Module
