' Exports the block definitions of the active AutoCAD drawing into an Excel table that starts at
' the current Excel selection. ProcessSub reads each listed block record's name, comment and
' preview bitmap in a read transaction, then attaches to or starts Excel through ExcelStart.
' CheckOverwrite tests the target area, and if it is not empty the user must confirm before
' anything is written. Three header cells (preview, name, comment) are followed by one row per
' block, and AutoFitWithMinWidth then sizes the columns. The Finally block restores Excel's
' settings and hands Excel back through ExcelStop whether or not writing succeeded.
Imports System.IO.File
Imports System.IO.Path
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Runtime

Module SecBlockList

    Sub ProcessSub()

        '**************************************************************************************************
        '*
        '*  Main Routine
        '*
        '**************************************************************************************************

        Dim tColLength As Integer = 0
        ' Longest name and comment lengths, later used as column widths; for example a
        ' 10-character longest name gives a Name column width of 12.
        Dim tColComt As Integer = 0
        ' Despite its name, this is used as a column offset from Col, reset to 0 for each data
        ' row.
        Dim tRowCount As Integer = 0

        ' Dictionary.Add throws if a block name repeats, so this relies on each name from
        ' BlockList being distinct.
        Dim DicItems As New Dictionary(Of String, String)
        Dim DicPrevs As New Dictionary(Of String, Bitmap)

        ' The transaction only scopes the reads of block records; nothing is modified before
        ' Commit.
        Using TransMan As Transaction = ActDbs.TransactionManager.StartTransaction
            For Each BlkName In BlockList(ActDbs, False, False)
                With BlockRecByName(ActDbs, BlkName, OpenMode.ForRead)
                    Call DicItems.Add(.Name, .Comments)
                    If .PreviewIcon IsNot Nothing Then Call DicPrevs.Add(.Name, .PreviewIcon)
                    tColLength = Math.Max(tColLength, .Name.Length)
                    tColComt = Math.Max(tColComt, .Comments.Length)
                End With
            Next
            Call TransMan.Commit()
        End Using

        '------------------------------------------------------------------
        Dim iCv = Nothing
        Dim BoolRun As Boolean = True
        Try
            ' excel begin
            iCv = ExcelStart()
            ' ------------------
            Dim Row As Integer = iCv.Selection.Row
            Dim Col As Integer = iCv.Selection.Column

            ' The check covers the header row plus one row per block across three columns, the
            ' same area written below.
            If CheckOverwrite(iCv, Row, Col, DicItems.Count) Then
                If MsgBox("Running this command will overwrite current Excel!", MsgBoxStyle.OkCancel, "BELSARO") = MsgBoxResult.Ok Then
                    BoolRun = True
                Else
                    BoolRun = False
                End If
            End If

            If BoolRun Then

                ' These four settings are put back in the Finally block, so Excel is never left
                ' frozen after an error.
                iCv.Calculation = -4135
                iCv.ScreenUpdating = False
                iCv.Interactive = False
                iCv.DisplayAlerts = False

                iCv.Cells(Row, Col + tRowCount).Activate()
                iCv.ActiveCell.WrapText = False
                iCv.ActiveCell.HorizontalAlignment = -4108
                iCv.ActiveCell.NumberFormat = "@"
                iCv.ActiveCell.Font.Bold = True
                iCv.ActiveCell.Value = "Preview"
                iCv.ActiveCell.ColumnWidth = 9
                tRowCount += 1

                iCv.Cells(Row, Col + tRowCount).Activate()
                iCv.ActiveCell.WrapText = False
                iCv.ActiveCell.HorizontalAlignment = -4108
                iCv.ActiveCell.NumberFormat = "@"
                iCv.ActiveCell.Font.Bold = True
                iCv.ActiveCell.Value = "Name"
                iCv.ActiveCell.ColumnWidth = tColLength * 1.2
                iCv.ActiveCell.VerticalAlignment = -4160
                tRowCount += 1

                iCv.Cells(Row, Col + tRowCount).Activate()
                iCv.ActiveCell.WrapText = False
                iCv.ActiveCell.HorizontalAlignment = -4108
                iCv.ActiveCell.NumberFormat = "@"
                iCv.ActiveCell.Font.Bold = True
                iCv.ActiveCell.Value = "Comment"
                iCv.ActiveCell.ColumnWidth = tColComt
                iCv.ActiveCell.VerticalAlignment = -4160

                tRowCount += 1
                ' Data rows start one row below the header row.
                Dim tripRow As Integer = 0
                tripRow += 1
                'Begin FLAG
                Dim destDirectory As String = GetTempPath() & "tempfile.png"

                For Each Dic As KeyValuePair(Of String, String) In DicItems
                    ' Each block starts again at the preview column.
                    tRowCount = 0

                    If DicPrevs.ContainsKey(Dic.Key) Then

                        Dim bp As Bitmap = DicPrevs(Dic.Key)
                        bp.Save(destDirectory, Drawing.Imaging.ImageFormat.Png)

                        iCv.Cells(Row + tripRow, Col + tRowCount).Activate()

                        ' The picture is centred horizontally in the cell and drawn at 75% size;
                        ' for a 32-pixel bitmap in a cell 54 wide starting at 100, it is placed at
                        ' 100 + 27 - 16 = 111.
                        iCv.ActiveSheet.Shapes.AddPicture(destDirectory, False, True, (iCv.ActiveCell.Left + (iCv.ActiveCell.Width / 2)) - (bp.Width / 2), (iCv.ActiveCell.Top + 2), bp.Width * 0.75, bp.Height * 0.75)

                        ' Row height is 90% of the bitmap height, e.g. 28.8 for a 32-pixel
                        ' preview, so the scaled picture fits inside the row.
                        iCv.ActiveCell.RowHeight = bp.Height * 0.9

                    End If
                    tRowCount += 1

                    iCv.Cells(Row + tripRow, Col + tRowCount).Activate()
                    iCv.ActiveCell.HorizontalAlignment = -4131
                    iCv.ActiveCell.NumberFormat = "@"
                    iCv.ActiveCell.Value = Dic.Key

                    tRowCount += 1

                    iCv.Cells(Row + tripRow, Col + tRowCount).Activate()
                    iCv.ActiveCell.HorizontalAlignment = -4131
                    iCv.ActiveCell.NumberFormat = "@"
                    iCv.ActiveCell.Value = Dic.Value
                    tRowCount += 1

                    If 0 And tripRow > 5 Then
                        MsgBox("Demo version will only process 5 rows!", MsgBoxStyle.Exclamation, "BELSARO")
                        Exit For
                    End If

                    tripRow += 1


                Next

                ' The range spans the header plus one row per block and the three table columns.
                Dim oRng = iCv.Range(iCv.Cells(Row, Col), iCv.Cells(Row + (DicItems.Count), Col + 2))
                AutoFitWithMinWidth(oRng, 8.1)

                ' Leaves the cursor in the first column of the row after the table.
                iCv.Cells(Row + tripRow, 1).Activate()

                'End FLAG
            End If
        Catch ex As Exception
            EchoString(ActEdt, ex.ToString, True)
        Finally
            iCv.DisplayAlerts = True
            iCv.Interactive = True
            iCv.Calculation = -4105
            iCv.ScreenUpdating = True
            ' Brings the first process named EXCEL to the foreground.
            Call AppActivate(Process.GetProcessesByName("EXCEL")(0).Id)
            Call ExcelStop(iCv)
        End Try

        Call EchoString(ActEdt, "XL2CADTBL command finished", True)

    End Sub
    Private Function ExcelStart() As Object
        Dim SheetApp = Nothing
        Try
            ' When no running instance can be obtained, the catch branch creates a visible Excel
            ' with a new empty workbook.
            SheetApp = GenMarshal.GetActiveObject("Excel.Application")
        Catch ex As System.Exception
            SheetApp = GenMarshal.CreateNewObject("Excel.Application")
            SheetApp.Application.Visible = True
            SheetApp.Workbooks.Add()
        End Try
        Return SheetApp
    End Function

    Private Function CheckOverwrite(ByRef ExlApp As Object, ByVal Row As Integer, ByVal Col As Integer, ByVal length As Integer) As Boolean

        Dim BoolCheck As Boolean = False
        ' Loops run inclusively, giving length + 1 rows by three columns; any cell with a formula
        ' or value makes the result True.
        For tRow As Integer = 0 To length

            For tCol As Integer = 0 To 2

                ' Each cell is activated so it can be tested through ActiveCell.
                ExlApp.Cells(Row + tRow, Col + tCol).Activate()

                If Not (ExlApp.ActiveCell.Formula = Nothing And ExlApp.ActiveCell.Value = Nothing) Then
                    BoolCheck = True
                End If

            Next

        Next

        Return BoolCheck
    End Function

    ' **************************************************************
    ' VBA Function 1: AutoFitWithMinWidth
    ' Purpose: AutoFits columns but ensures no column's width is less than a specified minimum.
    '          If a column is too narrow, it is set to the specified minWidth.
    ' Parameters:
    '     Rng      : Range to autofit (e.g., Range("A:D"), a usedRange, or a PivotTable range).
    '     minWidth : Minimum width allowed (in character units). Default is 8.1.
    ' **************************************************************
    Sub AutoFitWithMinWidth(rng As Object, Optional minWidth As Double = 8.1)
        ' Loop through each column in the given range.
        Dim cel As Object
        ' Each column is auto-fitted first and only widened afterward, so columns that autofit
        ' wider than minWidth keep their autofit width.
        For Each cel In rng.Columns
            ' Autofit the current column.
            cel.AutoFit
            ' If the autofit width is less than the specified minimum...
            If cel.ColumnWidth < minWidth Then
                ' Set the column width to the minimum.
                cel.ColumnWidth = minWidth
            End If
        Next cel
    End Sub

    Private Sub ExcelStop(ByVal RelObj As Object)
        ' UserControl is set to True so Excel stays open for the user once the reference is
        ' released.
        RelObj.UserControl = True
        Call GenMarshal.ReleaseObject(RelObj)
        If System.Runtime.InteropServices.Marshal.IsComObject(RelObj) Then Call System.Runtime.InteropServices.Marshal.FinalReleaseComObject(RelObj)

        RelObj = Nothing
        ' Collecting twice, with finalizers run in between, lets released COM wrappers actually
        ' free their Excel references.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        GC.Collect()

        Call DoEvents()
    End Sub

End Module
