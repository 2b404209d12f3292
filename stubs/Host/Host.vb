' The host program, a stand-in for Word: it plays Word's part and no more, so that a person can press
' the add-in's buttons. Command line: a UTF-8 text file, each line a paragraph; the installed language
' set (UseLanguage, 1 to 17); the title (TITLE).
Imports Microsoft.Office.Tools.Ribbon

Module Host
    Sub Main(ByVal args() As String)
        ' The product's installer writes these two values where the add-in reads them.
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey(WordJSVR2007.COMJB7_Lib.REGENTRY).SetValue("UseLanguage", args(1))
        Microsoft.Win32.Registry.LocalMachine.CreateSubKey(WordJSVR2007.COMJB7_Lib.REGENTRY).SetValue("TITLE", args(2))

        Dim word As New Microsoft.Office.Interop.Word.Application()
        Dim doc As Microsoft.Office.Interop.Word.Document = word.Documents.Add()
        doc.Content.Text = String.Join(vbCr, IO.File.ReadAllLines(args(0), Text.Encoding.UTF8)) & vbCr
        Dim ribbon As OfficeRibbon = New WordJSVR2007.ThisAddIn().Start(word)(0)
        ribbon.RaiseLoad()

        ' One window: the ribbon's group above the document's text.
        Dim window As New Form With {.Text = "Word", .ClientSize = New Size(640, 420)}
        Dim page As New TextBox With {.Multiline = True, .ReadOnly = True, .HideSelection = False, .Dock = DockStyle.Fill, .ScrollBars = ScrollBars.Vertical}
        Dim group As RibbonGroup = ribbon.Tabs(0).Groups(0)
        Dim box As New GroupBox With {.Text = group.Label, .Dock = DockStyle.Top, .Height = 112}
        Dim row As New FlowLayoutPanel With {.Dock = DockStyle.Fill}
        Dim shown As New Dictionary(Of Button, RibbonButton)
        Dim refresh As Action = Sub()
                                    For Each pair In shown
                                        pair.Key.Text = pair.Value.Label
                                    Next
                                    Dim all As Microsoft.Office.Interop.Word.Range = doc.Content
                                    all.TextRetrievalMode.IncludeHiddenText = True
                                    page.Text = all.Text.Replace(vbCr, vbLf)
                                End Sub
        For Each item As RibbonButton In group.Items.OfType(Of RibbonButton)()
            Dim b As New Button With {.Image = item.Image, .TextImageRelation = TextImageRelation.ImageAboveText, .Size = New Size(140, 76)}
            AddHandler b.Click, Sub()
                                    word.ActiveWindow.Selection.SetRange(page.SelectionStart, page.SelectionStart + page.SelectedText.Length)
                                    item.PerformClick()
                                    refresh()
                                End Sub
            shown.Add(b, item)
            row.Controls.Add(b)
        Next
        box.Controls.Add(row)
        window.Controls.Add(page)
        window.Controls.Add(box)
        refresh()
        AddHandler window.FormClosed, Sub() ribbon.RaiseClose()
        Application.Run(window)
    End Sub
End Module
