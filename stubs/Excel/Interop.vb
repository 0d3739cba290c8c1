' Stand-in for Excel's object model (Microsoft.Office.Interop.Excel), which can't be had here:
' only the members DravoVo calls, over an in-memory grid of cells that the Excel window shows.

Namespace Microsoft.Office.Interop.Excel

    Public Class Application
        Private ReadOnly workbook As Workbook
        Private selected As Range

        ''' <summary>Raised, on any thread, when Goto moves the selection.</summary>
        Public Event SelectionMoved(ByVal target As Range)

        Public Sub New()
            workbook = New Workbook(Me)
        End Sub

        Public ReadOnly Property ActiveWorkbook() As Workbook
            Get
                Return workbook
            End Get
        End Property

        ''' <summary>The selected cells, a Range; cell A1 until something else is selected.</summary>
        Public Property Selection() As Object
            Get
                If selected Is Nothing Then selected = workbook.ActiveSheet.Range("A1")
                Return selected
            End Get
            Set(ByVal value As Object)
                ' Excel's Application.Selection can only be read, and cells are chosen with
                ' Select; this stub lets it be assigned, and then raises no SelectionMoved.
                selected = value
            End Set
        End Property

        ''' <summary>
        ''' Scroll is ignored here; in Excel, True scrolls the window so that the target's top left
        ''' cell is at the window's top left.
        ''' </summary>
        Public Sub [Goto](ByVal Reference As Object, Optional ByVal Scroll As Object = Nothing)
            selected = Reference
            RaiseEvent SelectionMoved(selected)
        End Sub
    End Class

    Public Class Workbook
        Private ReadOnly sheet As Worksheet

        Friend Sub New(ByVal app As Application)
            sheet = New Worksheet(app)
        End Sub

        Public ReadOnly Property ActiveSheet() As Object
            Get
                Return sheet
            End Get
        End Property
    End Class

    Public Class Worksheet
        Private ReadOnly app As Application
        ''' <summary>The cells' values and their Interior.ColorIndex, by "row,column".</summary>
        Friend ReadOnly Values As New Dictionary(Of String, Object)
        Friend ReadOnly Colours As New Dictionary(Of String, Object)

        ''' <summary>Raised, on any thread, when a cell's value or colour changes.</summary>
        Public Event CellChanged(ByVal row As Integer, ByVal column As Integer)

        Friend Sub New(ByVal app As Application)
            Me.app = app
        End Sub

        Public ReadOnly Property Application() As Application
            Get
                Return app
            End Get
        End Property

        Private Shared Function Key(ByVal row As Integer, ByVal column As Integer) As String
            Return row & "," & column
        End Function

        Friend Function GetCell(ByVal layer As Dictionary(Of String, Object), ByVal row As Integer, ByVal column As Integer) As Object
            Dim value As Object = Nothing
            SyncLock layer
                layer.TryGetValue(Key(row, column), value)
            End SyncLock
            Return value
        End Function

        ''' <summary>Sets a cell's value or colour; an empty one is dropped.</summary>
        Friend Sub SetCell(ByVal layer As Dictionary(Of String, Object), ByVal row As Integer, ByVal column As Integer, ByVal value As Object)
            SyncLock layer
                If value Is Nothing OrElse value.ToString() = "" Then
                    layer.Remove(Key(row, column))
                Else
                    layer(Key(row, column)) = value
                End If
            End SyncLock
            RaiseEvent CellChanged(row, column)
        End Sub

        ''' <summary>The smallest block that holds every filled cell; A1 alone on an empty sheet.</summary>
        Public ReadOnly Property UsedRange() As Range
            Get
                Dim top As Integer = Integer.MaxValue, left As Integer = Integer.MaxValue
                Dim bottom As Integer = 0, right As Integer = 0
                ' Only values count here; Excel's UsedRange also takes in cells that carry only
                ' formatting, such as an interior colour.
                SyncLock Values
                    For Each k As String In Values.Keys
                        Dim parts() As String = k.Split(","c)
                        Dim r As Integer = CInt(parts(0)), c As Integer = CInt(parts(1))
                        top = Math.Min(top, r) : bottom = Math.Max(bottom, r)
                        left = Math.Min(left, c) : right = Math.Max(right, c)
                    Next
                End SyncLock
                If bottom = 0 Then Return New Range(Me, 1, 1, 1, 1)
                Return New Range(Me, top, left, bottom, right)
            End Get
        End Property

        ''' <summary>Every cell of the sheet, from A1.</summary>
        Public ReadOnly Property Cells() As Range
            Get
                Return New Range(Me, 1, 1, 1048576, 16384)
            End Get
        End Property

        ''' <summary>A cell or block by A1 references, such as Range("B2") or Range("B2", "B9").</summary>
        Public Function Range(ByVal Cell1 As Object, Optional ByVal Cell2 As Object = Nothing) As Range
            Dim first As Range = ToRange(Cell1)
            If Cell2 Is Nothing Then Return first
            Dim last As Range = ToRange(Cell2)
            Return New Range(Me, Math.Min(first.Row, last.Row), Math.Min(first.Column, last.Column), _
                             Math.Max(first.Row, last.Row), Math.Max(first.Column, last.Column))
        End Function

        Private Function ToRange(ByVal cell As Object) As Range
            If TypeOf cell Is Range Then Return cell
            ' Only a single-cell A1 reference is read, and columns past XFD are not refused as
            ' Excel refuses them; Excel's Range also takes blocks such as "B2:B9" and defined
            ' names, which throw here.
            Dim match = System.Text.RegularExpressions.Regex.Match(cell.ToString().Trim().ToUpperInvariant(), "^\$?([A-Z]{1,3})\$?([0-9]+)$")
            If Not match.Success Then Throw New ArgumentException("Not a cell reference: " & cell.ToString())
            Dim column As Integer = 0
            For Each letter As Char In match.Groups(1).Value
                column = column * 26 + (AscW(letter) - 64)
            Next
            Dim row As Integer = CInt(match.Groups(2).Value)
            If row < 1 Then Throw New ArgumentException("Not a cell reference: " & cell.ToString())
            Return New Range(Me, row, column, row, column)
        End Function
    End Class

    Public Class Range
        Private ReadOnly sheet As Worksheet
        Private ReadOnly top, left, bottom, right As Integer
        Private ReadOnly countBy As Integer ' 0: cells, 1: rows, 2: columns

        Friend Sub New(ByVal sheet As Worksheet, ByVal top As Integer, ByVal left As Integer, ByVal bottom As Integer, ByVal right As Integer, Optional ByVal countBy As Integer = 0)
            Me.sheet = sheet
            Me.top = top : Me.left = left : Me.bottom = bottom : Me.right = right
            Me.countBy = countBy
        End Sub

        Public ReadOnly Property Application() As Application
            Get
                Return sheet.Application
            End Get
        End Property

        Public ReadOnly Property Row() As Integer
            Get
                Return top
            End Get
        End Property

        Public ReadOnly Property Column() As Integer
            Get
                Return left
            End Get
        End Property

        Public ReadOnly Property Rows() As Range
            Get
                Return New Range(sheet, top, left, bottom, right, 1)
            End Get
        End Property

        Public ReadOnly Property Columns() As Range
            Get
                Return New Range(sheet, top, left, bottom, right, 2)
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Select Case countBy
                    Case 1 : Return bottom - top + 1
                    Case 2 : Return right - left + 1
                    Case Else : Return (bottom - top + 1) * (right - left + 1)
                End Select
            End Get
        End Property

        ''' <summary>
        ''' The cell at (RowIndex, ColumnIndex) counted from this range's top left cell; indexes may
        ''' come as numbers or as text. Nothing where no such cell exists (an index below 1).
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal RowIndex As Object, Optional ByVal ColumnIndex As Object = 1) As Object
            Get
                ' Unlike Excel, a zero or negative index gives Nothing rather than the cell above
                ' or left of the range, and a lone index always means a row in column 1 rather
                ' than counting across the range's columns.
                Dim r As Integer = top + CInt(RowIndex) - 1
                Dim c As Integer = left + CInt(ColumnIndex) - 1
                If CInt(RowIndex) < 1 OrElse CInt(ColumnIndex) < 1 Then Return Nothing
                Return New Range(sheet, r, c, r, c)
            End Get
        End Property

        ''' <summary>The top left cell's value: Nothing when empty.</summary>
        Public Property Value() As Object
            Get
                ' Only the top left cell is read here, even for a block; Excel gives a block's
                ' values as a two-dimensional array.
                Return sheet.GetCell(sheet.Values, top, left)
            End Get
            Set(ByVal v As Object)
                SetAll(sheet.Values, v)
            End Set
        End Property

        ''' <summary>The top left cell as it is shown.</summary>
        Public ReadOnly Property Text() As Object
            Get
                Dim v As Object = sheet.GetCell(sheet.Values, top, left)
                If v Is Nothing Then Return ""
                Return v.ToString()
            End Get
        End Property

        Public ReadOnly Property Interior() As Interior
            Get
                Return New Interior(Me)
            End Get
        End Property

        Private Sub SetAll(ByVal layer As Dictionary(Of String, Object), ByVal value As Object)
            For r As Integer = top To bottom
                For c As Integer = left To right
                    sheet.SetCell(layer, r, c, value)
                Next
            Next
        End Sub

        Friend Sub SetColour(ByVal colourIndex As Object)
            SetAll(sheet.Colours, colourIndex)
        End Sub

        Friend Function GetColour() As Object
            Return sheet.GetCell(sheet.Colours, top, left)
        End Function
    End Class

    Public Class Interior
        Private ReadOnly owner As Range

        Friend Sub New(ByVal owner As Range)
            Me.owner = owner
        End Sub

        ''' <summary>3 red, 4 green, 0 or Nothing none.</summary>
        Public Property ColorIndex() As Object
            Get
                ' An uncoloured cell gives Nothing here; Excel gives xlColorIndexNone (-4142).
                Return owner.GetColour()
            End Get
            Set(ByVal value As Object)
                owner.SetColour(value)
            End Set
        End Property
    End Class

End Namespace
