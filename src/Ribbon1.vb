' Builds an Excel workbook ribbon tab holding one group with two large toggle buttons and a dialog
' launcher. Each button click opens a form kept in a module-wide field, so later clicks reuse that
' same form instance. The login form is shown modally, while the Send SMS form is shown modelessly
' and raised above other windows.
Imports System.Windows.Forms
Imports Microsoft.Office.Tools.Ribbon

Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.OfficeRibbon

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        ' MyClass.New runs this class's parameterless constructor, so the ribbon controls exist
        ' before the ribbon is added to the container.
        MyClass.New()
        'Required for Windows.Forms Class Composition Designer support
        If (container IsNot Nothing) Then
            container.Add(Me)
        End If

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Component overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            ' Placed in Finally so the base ribbon is released even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim RibbonDialogLauncherImpl1 As Microsoft.Office.Tools.Ribbon.RibbonDialogLauncher = New Microsoft.Office.Tools.Ribbon.RibbonDialogLauncher
        Me.Tab1 = New Microsoft.Office.Tools.Ribbon.RibbonTab
        Me.Group1 = New Microsoft.Office.Tools.Ribbon.RibbonGroup
        Me.btnLogin = New Microsoft.Office.Tools.Ribbon.RibbonToggleButton
        Me.btnSendSMS = New Microsoft.Office.Tools.Ribbon.RibbonToggleButton
        Me.Tab1.SuspendLayout()
        Me.Group1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Tab1
        '
        Me.Tab1.ControlId.ControlIdType = Microsoft.Office.Tools.Ribbon.RibbonControlIdType.Office
        Me.Tab1.Groups.Add(Me.Group1)
        Me.Tab1.Label = "SMSPlugin"
        Me.Tab1.Name = "Tab1"
        '
        'Group1
        '
        RibbonDialogLauncherImpl1.Image = Global.DravoVo.My.Resources.Resources.ei0021_32
        RibbonDialogLauncherImpl1.KeyTip = "1"
        RibbonDialogLauncherImpl1.ScreenTip = "Send SMS"
        RibbonDialogLauncherImpl1.SuperTip = "Compose and Schedule or Send SMS using data from Excel Sheet"
        Me.Group1.DialogLauncher = RibbonDialogLauncherImpl1
        Me.Group1.Items.Add(Me.btnLogin)
        Me.Group1.Items.Add(Me.btnSendSMS)
        Me.Group1.Label = "SMSPlugin"
        Me.Group1.Name = "Group1"
        '
        'btnLogin
        '
        Me.btnLogin.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.btnLogin.Image = Global.DravoVo.My.Resources.Resources.User_Info32
        Me.btnLogin.Label = "User Login"
        Me.btnLogin.Name = "btnLogin"
        Me.btnLogin.OfficeImageId = "ControlLayoutStacked"
        Me.btnLogin.ScreenTip = "Toggle the visibility of the task pane"
        Me.btnLogin.ShowImage = True
        Me.btnLogin.SuperTip = "Login Credentials / Tools"
        '
        'btnSendSMS
        '
        Me.btnSendSMS.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.btnSendSMS.Image = Global.DravoVo.My.Resources.Resources.ei0021_32
        Me.btnSendSMS.Label = "Send SMS"
        Me.btnSendSMS.Name = "btnSendSMS"
        Me.btnSendSMS.OfficeImageId = "ControlLayoutStacked"
        Me.btnSendSMS.ScreenTip = "Toggle the visibility of the task pane"
        Me.btnSendSMS.ShowImage = True
        Me.btnSendSMS.SuperTip = "Send or Schedule SMS"
        '
        'Ribbon1
        '
        Me.Name = "Ribbon1"
        Me.RibbonType = "Microsoft.Excel.Workbook"
        Me.Tabs.Add(Me.Tab1)
        Me.Tab1.ResumeLayout(False)
        Me.Tab1.PerformLayout()
        Me.Group1.ResumeLayout(False)
        Me.Group1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Tab1 As Microsoft.Office.Tools.Ribbon.RibbonTab
    Friend WithEvents Group1 As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents btnLogin As Microsoft.Office.Tools.Ribbon.RibbonToggleButton
    Friend WithEvents btnSendSMS As Microsoft.Office.Tools.Ribbon.RibbonToggleButton

    Private Sub btnSendSMS_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnSendSMS.Click
        If frmSendSMSInstance Is Nothing Then
            frmSendSMSInstance = New frmSendSMS
        End If
        ' Show followed by BringToFront keeps Excel usable while the form is open and surfaces an
        ' already open form.
        frmSendSMSInstance.Show()
        frmSendSMSInstance.BringToFront()

    End Sub

    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnLogin.Click
        If frmLoginInstance Is Nothing Then
            frmLoginInstance = New frmLogin
        End If
        frmLoginInstance.ShowDialog()

    End Sub
End Class
