Imports System.ComponentModel
Imports System.Globalization
Imports System.Threading

Namespace UserControl_LanguageSwitch

    ''' <summary>Switches a form to another language with the resources its designer saved for each culture.</summary>
    Public Class LanguageHelper

        ''' <summary>
        ''' Sets the UI culture ("zh-CN", "zh-TW", "en-US") and applies the form's resources for it to
        ''' the form, to each of its controls and to each item of its tool strips and menus.
        ''' </summary>
        Public Shared Sub changeLanguage(ByVal culture As String, ByVal frm As Form)
            Thread.CurrentThread.CurrentUICulture = New CultureInfo(culture)
            Dim resources As New ComponentResourceManager(frm.GetType())
            resources.ApplyResources(frm, "$this")
            ApplyControls(frm.Controls, resources)
        End Sub

        Private Shared Sub ApplyControls(ByVal controls As Control.ControlCollection, ByVal resources As ComponentResourceManager)
            For Each c As Control In controls
                resources.ApplyResources(c, c.Name)
                If TypeOf c Is ToolStrip Then ApplyItems(CType(c, ToolStrip).Items, resources)
                ApplyControls(c.Controls, resources)
            Next
        End Sub

        Private Shared Sub ApplyItems(ByVal items As ToolStripItemCollection, ByVal resources As ComponentResourceManager)
            For Each item As ToolStripItem In items
                resources.ApplyResources(item, item.Name)
                If TypeOf item Is ToolStripDropDownItem Then ApplyItems(CType(item, ToolStripDropDownItem).DropDownItems, resources)
            Next
        End Sub
    End Class

End Namespace
