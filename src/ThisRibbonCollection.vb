''' <summary>
''' Read-only collection giving typed access to the add-in's ribbons.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Tools.Office.ProgrammingModel.dll", "9.0.0.0"), _
 System.Diagnostics.DebuggerNonUserCode()> _
Friend NotInheritable Class ThisRibbonCollection
    Inherits Microsoft.Office.Tools.Ribbon.RibbonReadOnlyCollection

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Friend ReadOnly Property Ribbon1() As Ribbon1
        Get
            ' GetRibbon finds the loaded Ribbon1 instance and returns it already typed, so callers
            ' need no cast.
            Return Me.GetRibbon(Of Ribbon1)()
        End Get
    End Property
End Class
