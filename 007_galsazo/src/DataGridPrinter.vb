''' <summary>
''' Prints the rows of a grid's table page by page: DrawDataGrid draws the header and as many rows
''' as fit from RowCount on, advances RowCount and returns True while rows remain. The caller
''' resets PageNumber and RowCount before each preview or print.
''' </summary>
Public Class DataGridPrinter

    Public PageNumber As Integer = 1
    Public RowCount As Integer = 0

    Private oGrid As DataGrid
    Private oDocument As Printing.PrintDocument
    Private oTable As DataTable

    Public Sub New(ByVal aGrid As DataGrid, ByVal aDocument As Printing.PrintDocument, ByVal aTable As DataTable)
        oGrid = aGrid
        oDocument = aDocument
        oTable = aTable
    End Sub

    Public Function DrawDataGrid(ByVal g As Graphics) As Boolean
        ' The paper, turned for landscape (Mono's PageSettings.Bounds gives the area inside the margins).
        Dim oPaper As Printing.PaperSize = oDocument.DefaultPageSettings.PaperSize
        Dim oBounds As Rectangle = If(oDocument.DefaultPageSettings.Landscape, New Rectangle(0, 0, oPaper.Height, oPaper.Width), New Rectangle(0, 0, oPaper.Width, oPaper.Height))
        Dim oMargins As Printing.Margins = oDocument.DefaultPageSettings.Margins
        ' The page settings are in hundredths of an inch. Mono places text in the surface's own unit
        ' whatever the page unit (text in a rectangle is then lost), so a print is drawn in points, the
        ' print surface's unit, and a preview in the Display unit, its bitmap's pixel.
        Dim nScale As Single = 1
        If oDocument.PrintController.IsPreview = False Then
            g.PageUnit = GraphicsUnit.Point
            nScale = 0.72F
        End If
        Dim nLeft As Integer = CInt(oMargins.Left * nScale)
        Dim nWidth As Integer = CInt((oBounds.Width - oMargins.Left - oMargins.Right) * nScale)
        Dim nBottom As Integer = CInt((oBounds.Height - oMargins.Bottom) * nScale)
        Dim oFont As Font = oGrid.Font
        Dim nRowHeight As Integer = CInt(oFont.GetHeight(g)) + 6
        Dim nCols As Integer = Math.Max(1, oTable.Columns.Count)
        Dim nColWidth As Integer = nWidth \ nCols
        Dim y As Integer = CInt(oMargins.Top * nScale)
        Dim i As Integer

        Using oBold As New Font(oFont, FontStyle.Bold)
            For i = 0 To oTable.Columns.Count - 1
                DrawCell(g, oTable.Columns(i).ColumnName, oBold, nLeft + i * nColWidth, y, nColWidth, nRowHeight, True)
            Next
        End Using

        y += nRowHeight

        Do While RowCount < oTable.Rows.Count And y + nRowHeight <= nBottom
            For i = 0 To oTable.Columns.Count - 1
                DrawCell(g, Convert.ToString(oTable.Rows(RowCount)(i)), oFont, nLeft + i * nColWidth, y, nColWidth, nRowHeight, False)
            Next

            y += nRowHeight
            RowCount += 1
        Loop

        g.DrawString("Page " & PageNumber, oFont, Brushes.Black, nLeft, nBottom + 4)

        Return RowCount < oTable.Rows.Count
    End Function

    Private Sub DrawCell(ByVal g As Graphics, ByVal sText As String, ByVal oFont As Font, ByVal x As Integer, ByVal y As Integer, _
    ByVal w As Integer, ByVal h As Integer, ByVal bHeader As Boolean)
        Dim oCell As New Rectangle(x, y, w, h)

        If bHeader Then g.FillRectangle(Brushes.LightGray, oCell)

        g.DrawRectangle(Pens.Gray, oCell)
        g.DrawString(sText, oFont, Brushes.Black, New RectangleF(x + 2, y + 3, w - 4, h - 3))
    End Sub
End Class
