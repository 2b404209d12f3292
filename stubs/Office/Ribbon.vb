' Stand-in for the ribbon types of Word's add-in runtime (Microsoft.Office.Tools.Ribbon and
' Microsoft.Office.Core.RibbonControlSize), which can't be had here. It keeps what the ribbon's
' designer sets, and lets the host program raise the events that the runtime raises in Word.

Namespace Microsoft.Office.Core
    Public Enum RibbonControlSize
        RibbonControlSizeRegular
        RibbonControlSizeLarge
    End Enum
End Namespace

Namespace Microsoft.Office.Tools.Ribbon
    Public Enum RibbonControlIdType
        Custom
        Office
    End Enum

    Public Class RibbonUIEventArgs
        Inherits System.EventArgs
    End Class

    Public Class RibbonControlEventArgs
        Inherits System.EventArgs
    End Class

    ''' <summary>What the ribbon, its tabs, groups and buttons share: a name, a label and the designer's layout calls.</summary>
    Public Class RibbonComponent
        Inherits System.ComponentModel.Component
        Public Name As String
        Public Label As String

        Public Sub SuspendLayout()
        End Sub

        Public Sub ResumeLayout(ByVal performLayout As Boolean)
        End Sub

        Public Sub PerformLayout()
        End Sub
    End Class

    Public Class OfficeRibbon
        Inherits RibbonComponent
        Public ReadOnly Tabs As New System.Collections.Generic.List(Of RibbonTab)
        Public RibbonType As String
        Public Event Load(ByVal sender As Object, ByVal e As RibbonUIEventArgs)
        Public Event Close(ByVal sender As Object, ByVal e As System.EventArgs)

        ''' <summary>Raised by the host when the ribbon is first shown.</summary>
        Public Sub RaiseLoad()
            RaiseEvent Load(Me, New RibbonUIEventArgs())
        End Sub

        ''' <summary>Raised by the host as it shuts down.</summary>
        Public Sub RaiseClose()
            RaiseEvent Close(Me, System.EventArgs.Empty)
        End Sub
    End Class

    Public Class RibbonControlId
        Public ControlIdType As RibbonControlIdType
    End Class

    Public Class RibbonTab
        Inherits RibbonComponent
        Public ReadOnly ControlId As New RibbonControlId()
        Public ReadOnly Groups As New System.Collections.Generic.List(Of RibbonGroup)
    End Class

    Public Class RibbonGroup
        Inherits RibbonComponent
        Public ReadOnly Items As New System.Collections.Generic.List(Of RibbonComponent)
    End Class

    Public Class RibbonButton
        Inherits RibbonComponent
        Public ScreenTip As String
        Public SuperTip As String
        Public ControlSize As Microsoft.Office.Core.RibbonControlSize
        Public Image As System.Drawing.Image
        Public ShowImage As Boolean
        Public Event Click(ByVal sender As Object, ByVal e As RibbonControlEventArgs)

        ''' <summary>Raised by the host when the user presses the button.</summary>
        Public Sub PerformClick()
            RaiseEvent Click(Me, New RibbonControlEventArgs())
        End Sub
    End Class
End Namespace
