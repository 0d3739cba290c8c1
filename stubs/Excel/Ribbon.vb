' Stand-in for the Office add-in runtime (Microsoft.Office.Tools, its Ribbon classes and
' Microsoft.Office.Core.RibbonControlSize), which can't be had here: only what DravoVo uses, plus
' the calls through which the Excel window loads an add-in and clicks its ribbon buttons.

Namespace Microsoft.Office.Core
    Public Enum RibbonControlSize
        RibbonControlSizeRegular = 0
        RibbonControlSizeLarge = 1
    End Enum
End Namespace

Namespace Microsoft.Office.Tools

    ''' <summary>The base of an add-in's start class.</summary>
    Public MustInherit Class AddIn
        ''' <summary>The add-in's ribbons, made when the runtime first asks for them.</summary>
        Protected Overridable Function CreateRibbonObjects() As Ribbon.OfficeRibbon()
            Return New Ribbon.OfficeRibbon() {}
        End Function

        ''' <summary>What the runtime calls, once, to get the add-in's ribbons.</summary>
        Public Function LoadRibbons() As Ribbon.OfficeRibbon()
            Dim ribbons() As Ribbon.OfficeRibbon = CreateRibbonObjects()
            Ribbon.RibbonReadOnlyCollection.Loaded = ribbons
            Return ribbons
        End Function
    End Class

End Namespace

Namespace Microsoft.Office.Tools.Ribbon

    Public Enum RibbonControlIdType
        Custom = 0
        Office = 1
    End Enum

    Public Class RibbonControlId
        Public Property ControlIdType As RibbonControlIdType
    End Class

    Public Class RibbonControlEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>What the ribbon's parts share: names, labels and the designer's layout calls.</summary>
    Public MustInherit Class RibbonComponent
        Inherits System.ComponentModel.Component
        Public Property Name As String
        Public Property Label As String
        Public Sub SuspendLayout()
        End Sub
        Public Sub ResumeLayout(ByVal performLayout As Boolean)
        End Sub
        Public Sub PerformLayout()
        End Sub
    End Class

    Public Class OfficeRibbon
        Inherits RibbonComponent
        Public Property RibbonType As String
        Public ReadOnly Property Tabs As New List(Of RibbonTab)
    End Class

    Public Class RibbonTab
        Inherits RibbonComponent
        Public ReadOnly Property ControlId As New RibbonControlId
        Public ReadOnly Property Groups As New List(Of RibbonGroup)
    End Class

    Public Class RibbonGroup
        Inherits RibbonComponent
        Public Property DialogLauncher As RibbonDialogLauncher
        Public ReadOnly Property Items As New List(Of RibbonComponent)
    End Class

    Public Class RibbonDialogLauncher
        Public Property Image As Image
        Public Property KeyTip As String
        Public Property ScreenTip As String
        Public Property SuperTip As String
    End Class

    Public Class RibbonToggleButton
        Inherits RibbonComponent
        Public Property ControlSize As Microsoft.Office.Core.RibbonControlSize
        Public Property Image As Image
        Public Property OfficeImageId As String
        Public Property ScreenTip As String
        Public Property ShowImage As Boolean
        Public Property SuperTip As String
        Public Event Click As EventHandler(Of RibbonControlEventArgs)

        ''' <summary>The user's click on the button.</summary>
        Public Sub PerformClick()
            RaiseEvent Click(Me, New RibbonControlEventArgs)
        End Sub
    End Class

    ''' <summary>The ribbons the loaded add-in made, looked up by their type.</summary>
    Public Class RibbonReadOnlyCollection
        Friend Shared Loaded() As OfficeRibbon = New OfficeRibbon() {}

        Public Function GetRibbon(Of T As OfficeRibbon)() As T
            For Each ribbon As OfficeRibbon In Loaded
                If TypeOf ribbon Is T Then Return DirectCast(ribbon, T)
            Next
            Return Nothing
        End Function
    End Class

End Namespace
