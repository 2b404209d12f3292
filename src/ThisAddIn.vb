''' <summary>
''' The add-in's start, as Word's add-in runtime calls it: Startup hands the add-in Word's Application,
''' on which the translation works, and the runtime then takes the add-in's ribbon and raises its Load.
''' </summary>
Public Class ThisAddIn
    Inherits Microsoft.Office.Tools.AddIn

    Private Sub ThisAddIn_Startup(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Startup
        oWord = Application
    End Sub

    Protected Overrides Function CreateRibbonObjects() As Microsoft.Office.Tools.Ribbon.OfficeRibbon()
        Return New Microsoft.Office.Tools.Ribbon.OfficeRibbon() {New WordJSV82007Ribbon()}
    End Function
End Class
