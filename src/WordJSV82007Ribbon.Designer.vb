Partial Class WordJSV82007Ribbon
    Inherits Microsoft.Office.Tools.Ribbon.OfficeRibbon

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        If (container IsNot Nothing) Then
            container.Add(Me)
        End If

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

    End Sub

    'Component overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Tab1 = New Microsoft.Office.Tools.Ribbon.RibbonTab
        Me.COMJSVRAddin = New Microsoft.Office.Tools.Ribbon.RibbonGroup
        Me.TransMethodBtn = New Microsoft.Office.Tools.Ribbon.RibbonButton
        Me.ALLTransBTN = New Microsoft.Office.Tools.Ribbon.RibbonButton
        Me.SelTransBTN = New Microsoft.Office.Tools.Ribbon.RibbonButton
        Me.EnvSettingBTN = New Microsoft.Office.Tools.Ribbon.RibbonButton
        Me.Tab1.SuspendLayout()
        Me.COMJSVRAddin.SuspendLayout()
        Me.SuspendLayout()
        '
        'Tab1
        '
        Me.Tab1.ControlId.ControlIdType = Microsoft.Office.Tools.Ribbon.RibbonControlIdType.Office
        Me.Tab1.Groups.Add(Me.COMJSVRAddin)
        Me.Tab1.Label = "TabAddIns"
        Me.Tab1.Name = "Tab1"
        '
        'COMJSVRAddin
        '
        Me.COMJSVRAddin.Items.Add(Me.TransMethodBtn)
        Me.COMJSVRAddin.Items.Add(Me.ALLTransBTN)
        Me.COMJSVRAddin.Items.Add(Me.SelTransBTN)
        Me.COMJSVRAddin.Items.Add(Me.EnvSettingBTN)
        Me.COMJSVRAddin.Label = "Office Biz"
        Me.COMJSVRAddin.Name = "COMJSVRAddin"
        '
        'TransMethodBtn
        '
        Me.TransMethodBtn.Label = "韓国語→日本語"
        Me.TransMethodBtn.Name = "TransMethodBtn"
        Me.TransMethodBtn.ScreenTip = "翻訳方向"
        Me.TransMethodBtn.SuperTip = "韓国語から日本語、あるいは日本語から韓国語への翻訳方向を選択します。"
        '
        'ALLTransBTN
        '
        Me.ALLTransBTN.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.ALLTransBTN.Image = My.Resources.Resources.addin_01
        Me.ALLTransBTN.Label = "全文"
        Me.ALLTransBTN.Name = "ALLTransBTN"
        Me.ALLTransBTN.ScreenTip = "全文翻訳"
        Me.ALLTransBTN.ShowImage = True
        Me.ALLTransBTN.SuperTip = "全文を翻訳します"
        '
        'SelTransBTN
        '
        Me.SelTransBTN.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.SelTransBTN.Image = My.Resources.Resources.addin_03
        Me.SelTransBTN.Label = "範囲"
        Me.SelTransBTN.Name = "SelTransBTN"
        Me.SelTransBTN.ScreenTip = "範囲指定翻訳"
        Me.SelTransBTN.ShowImage = True
        Me.SelTransBTN.SuperTip = "指定された範囲を翻訳します"
        '
        'EnvSettingBTN
        '
        Me.EnvSettingBTN.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.EnvSettingBTN.Image = My.Resources.Resources.addin_04
        Me.EnvSettingBTN.Label = "設定"
        Me.EnvSettingBTN.Name = "EnvSettingBTN"
        Me.EnvSettingBTN.ScreenTip = "環境設定"
        Me.EnvSettingBTN.ShowImage = True
        Me.EnvSettingBTN.SuperTip = "翻訳環境を設定します"
        '
        'WordJSV82007Ribbon
        '
        Me.Name = "WordJSV82007Ribbon"
        Me.RibbonType = "Microsoft.Word.Document"
        Me.Tabs.Add(Me.Tab1)
        Me.Tab1.ResumeLayout(False)
        Me.Tab1.PerformLayout()
        Me.COMJSVRAddin.ResumeLayout(False)
        Me.COMJSVRAddin.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Tab1 As Microsoft.Office.Tools.Ribbon.RibbonTab
    Friend WithEvents COMJSVRAddin As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents EnvSettingBTN As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents TransMethodBtn As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents ALLTransBTN As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents SelTransBTN As Microsoft.Office.Tools.Ribbon.RibbonButton
End Class
