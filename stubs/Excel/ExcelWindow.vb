' Stand-in for Excel, which can't be had here: `Excel.exe <add-in dll> <sheet.csv>` opens the CSV
' as the active workbook's active sheet, loads the add-in as the Office runtime would, and shows the
' add-in's ribbon buttons in a tool strip above the cells. No saving, no formulas.

Imports System.IO
Imports System.Reflection
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools.Ribbon

Public Class ExcelWindow
    Inherits Form

    Public ReadOnly ExcelApplication As New Excel.Application
    Private WithEvents Sheet As Excel.Worksheet = ExcelApplication.ActiveWorkbook.ActiveSheet
    Private WithEvents Grid As New DataGridView
    Private ReadOnly RibbonBar As New ToolStrip

    Public Shared Sub Main(ByVal args() As String)
        ' As Office does, an add-in's unhandled failure is shown, and Excel goes on.
        AddHandler System.Windows.Forms.Application.ThreadException, Sub(sender, e) MessageBox.Show(e.Exception.Message, "Add-in error")
        Dim window As New ExcelWindow()
        If args.Length > 1 Then window.OpenCsv(args(1))
        If args.Length > 0 Then window.LoadAddIn(args(0))
        System.Windows.Forms.Application.Run(window)
    End Sub

    Public Sub New()
        Text = "Excel"
        Size = New Size(900, 600)
        Grid.Dock = DockStyle.Fill
        Grid.VirtualMode = True
        Grid.ReadOnly = True
        Grid.AllowUserToAddRows = False
        Grid.SelectionMode = DataGridViewSelectionMode.CellSelect
        Grid.RowHeadersWidth = 60
        Controls.Add(Grid)
        Controls.Add(RibbonBar)
        AddHandler ExcelApplication.SelectionMoved, AddressOf OnSelectionMoved
        ShowCells()
    End Sub

    ''' <summary>Reads a CSV file into the active sheet: line n is row n, field k is column k.</summary>
    Public Sub OpenCsv(ByVal path As String)
        Using parser As New FileIO.TextFieldParser(path)
            parser.SetDelimiters(",")
            parser.HasFieldsEnclosedInQuotes = True
            Dim row As Integer = 0
            While Not parser.EndOfData
                row += 1
                Dim fields() As String = parser.ReadFields()
                For column As Integer = 1 To fields.Length
                    Sheet.Range(ColumnName(column) & row).Value = fields(column - 1)
                Next
            End While
        End Using
        Text = "Excel - " & IO.Path.GetFileName(path)
        ShowCells()
    End Sub

    ''' <summary>Loads the add-in as the Office runtime does: creates its start class with the
    ''' Application, then shows the buttons of the ribbons it gives.</summary>
    Public Sub LoadAddIn(ByVal path As String)
        Dim assembly As Assembly = Assembly.LoadFrom(IO.Path.GetFullPath(path))
        For Each type As Type In assembly.GetTypes()
            If type.IsSubclassOf(GetType(Microsoft.Office.Tools.AddIn)) AndAlso Not type.IsAbstract Then
                Dim addIn As Microsoft.Office.Tools.AddIn = Activator.CreateInstance(type, ExcelApplication)
                For Each ribbon As OfficeRibbon In addIn.LoadRibbons()
                    For Each tab As RibbonTab In ribbon.Tabs
                        RibbonBar.Items.Add(New ToolStripLabel(tab.Label) With {.Font = New Font(RibbonBar.Font, FontStyle.Bold)})
                        For Each group As RibbonGroup In tab.Groups
                            For Each item As RibbonComponent In group.Items
                                Dim button As RibbonToggleButton = TryCast(item, RibbonToggleButton)
                                If button IsNot Nothing Then
                                    RibbonBar.Items.Add(item.Label, Nothing, Sub() button.PerformClick())
                                End If
                            Next
                        Next
                    Next
                Next
            End If
        Next
    End Sub

    Private Shared Function ColumnName(ByVal column As Integer) As String
        Dim name As String = ""
        While column > 0
            name = ChrW(65 + (column - 1) Mod 26) & name
            column = (column - 1) \ 26
        End While
        Return name
    End Function

    Private Sub ShowCells()
        Dim used As Excel.Range = Sheet.UsedRange
        Grid.ColumnCount = Math.Max(used.Column + used.Columns.Count - 1, 10)
        Grid.RowCount = Math.Max(used.Row + used.Rows.Count - 1, 20) + 20
        For column As Integer = 1 To Grid.ColumnCount
            Grid.Columns(column - 1).HeaderText = ColumnName(column)
            Grid.Columns(column - 1).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        For row As Integer = 1 To Grid.RowCount
            Grid.Rows(row - 1).HeaderCell.Value = row.ToString()
        Next
    End Sub

    Private Sub Grid_CellValueNeeded(ByVal sender As Object, ByVal e As DataGridViewCellValueEventArgs) Handles Grid.CellValueNeeded
        e.Value = Sheet.Cells(e.RowIndex + 1, e.ColumnIndex + 1).Text
    End Sub

    Private Sub Grid_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles Grid.CellFormatting
        Select Case Val(Sheet.Cells(e.RowIndex + 1, e.ColumnIndex + 1).Interior.ColorIndex)
            Case 3 : e.CellStyle.BackColor = Color.Red
            Case 4 : e.CellStyle.BackColor = Color.LimeGreen
        End Select
    End Sub

    ''' <summary>Keeps Application.Selection to the block of the cells selected in the grid.</summary>
    Private Sub Grid_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Grid.SelectionChanged
        If Grid.SelectedCells.Count = 0 Then Exit Sub
        Dim top As Integer = Integer.MaxValue, left As Integer = Integer.MaxValue, bottom As Integer = 0, right As Integer = 0
        For Each cell As DataGridViewCell In Grid.SelectedCells
            top = Math.Min(top, cell.RowIndex + 1) : bottom = Math.Max(bottom, cell.RowIndex + 1)
            left = Math.Min(left, cell.ColumnIndex + 1) : right = Math.Max(right, cell.ColumnIndex + 1)
        Next
        ExcelApplication.Selection = Sheet.Range(ColumnName(left) & top, ColumnName(right) & bottom)
    End Sub

    ' The add-in colours cells and moves the selection from its own threads: both reach the grid
    ' through BeginInvoke.
    Private Sub Sheet_CellChanged(ByVal row As Integer, ByVal column As Integer) Handles Sheet.CellChanged
        If Not IsHandleCreated Then Exit Sub
        BeginInvoke(New MethodInvoker(Sub()
                                          If row <= Grid.RowCount AndAlso column <= Grid.ColumnCount Then Grid.InvalidateCell(column - 1, row - 1)
                                      End Sub))
    End Sub

    Private Sub OnSelectionMoved(ByVal target As Excel.Range)
        If Not IsHandleCreated Then Exit Sub
        BeginInvoke(New MethodInvoker(Sub()
                                          If target.Row <= Grid.RowCount AndAlso target.Column <= Grid.ColumnCount Then
                                              Grid.CurrentCell = Grid(target.Column - 1, target.Row - 1)
                                          End If
                                      End Sub))
    End Sub
End Class
