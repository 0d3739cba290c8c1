Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools.Ribbon

''' <summary>
''' The add-in's start class: the Office add-in runtime creates it with Excel's Application and
''' asks it for the add-in's ribbon.
''' </summary>
Public Class ThisAddIn
    Inherits Microsoft.Office.Tools.AddIn

    Friend ReadOnly Application As Excel.Application

    Public Sub New(ByVal application As Excel.Application)
        Me.Application = application
        Globals.ThisAddIn = Me
    End Sub

    Protected Overrides Function CreateRibbonObjects() As OfficeRibbon()
        Return New OfficeRibbon() {New Ribbon1()}
    End Function
End Class

Friend NotInheritable Class Globals
    Friend Shared ThisAddIn As ThisAddIn

    Friend Shared ReadOnly Property Ribbons() As ThisRibbonCollection
        Get
            Return New ThisRibbonCollection()
        End Get
    End Property
End Class
