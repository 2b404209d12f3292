' Stand-in for the base class that Word's add-in runtime gives an add-in's ThisAddIn. In Word the
' runtime hands it the host's Application, raises Startup and asks it for its ribbons; here the
' host program does that through Start.

Namespace Microsoft.Office.Tools
    Public MustInherit Class AddIn
        Protected Application As Microsoft.Office.Interop.Word.Application
        Public Event Startup(ByVal sender As Object, ByVal e As System.EventArgs)

        Protected MustOverride Function CreateRibbonObjects() As Ribbon.OfficeRibbon()

        ''' <summary>Starts the add-in in the given Word and returns its ribbons.</summary>
        Public Function Start(ByVal host As Microsoft.Office.Interop.Word.Application) As Ribbon.OfficeRibbon()
            Application = host
            RaiseEvent Startup(Me, System.EventArgs.Empty)
            Return CreateRibbonObjects()
        End Function
    End Class
End Namespace
