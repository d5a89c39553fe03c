Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry

''' <summary>
''' The grid member that draws in the drawing, called as SupExtDataGrid.X (the grid's other
''' exports are GenDataGrid's).
''' </summary>
Partial Public Module AppConsSupp

    ''' <summary>
    ''' Draws the grid as a table in the current space, its upper left corner at a picked point: a
    ''' block of lines and MText holding the column headers, then the rows that are shown, in the
    ''' columns that are shown, in their shown order. Texts are 2.5 high and each column is as wide
    ''' as its longest text. The dialog is put away for the pick; a cancelled pick draws nothing.
    ''' </summary>
    Public Sub SendToTable(PrcGrd As DataGridView)
        Const TxtHgt As Double = 2.5
        Dim CelMar As Double = TxtHgt / 2,
            RowHgt As Double = TxtHgt + 2 * CelMar,
            GrdCol As List(Of DataGridViewColumn) = PrcGrd.Columns.Cast(Of DataGridViewColumn).Where(Function(ChkCol) ChkCol.Visible).OrderBy(Function(ChkCol) ChkCol.DisplayIndex).ToList,
            TblTxt As New List(Of List(Of String)),
            PrcFrm As Form = PrcGrd.FindForm

        If GrdCol.Count = 0 Then Exit Sub
        ' The cell texts row by row, as the grid shows them, the headers first. Hidden rows are
        ' those marked for deletion.
        TblTxt.Add(GrdCol.Select(Function(CutCol) CutCol.HeaderText).ToList)
        For Each GrdRow As DataGridViewRow In PrcGrd.Rows
            If GrdRow.Visible AndAlso Not GrdRow.IsNewRow Then
                TblTxt.Add(GrdCol.Select(Function(CutCol) Convert.ToString(GrdRow.Cells(CutCol.Index).FormattedValue)).ToList)
            End If
        Next

        If PrcFrm IsNot Nothing Then FormHide(ActEdt, PrcFrm, False)
        Dim PntRes As PromptPointResult = ActEdt.GetPoint(New PromptPointOptions(vbCrLf & "DS> Table Insertion Point (Upper Left Corner):"))
        If PrcFrm IsNot Nothing Then FormShow(ActEdt, PrcFrm, False)

        If PntRes.Status = PromptStatus.OK Then
            Using TrnCad As Transaction = ActDbs.TransactionManager.StartTransaction
                Dim BlkRec As BlockTableRecord = DirectCast(BlockAdd(ActDbs, "XLTABLE_" & DateTimeKey(Nothing)).GetObject(OpenMode.ForWrite), BlockTableRecord),
                    ColWid(GrdCol.Count - 1) As Double,
                    TblHgt As Double = TblTxt.Count * RowHgt,
                    ColPos As Double = 0

                ' A character is taken as 0.8 of the text height wide.
                For ColIdx As Integer = 0 To GrdCol.Count - 1
                    Dim CutIdx As Integer = ColIdx
                    ColWid(ColIdx) = TblTxt.Max(Function(RowTxt) RowTxt(CutIdx).Length) * TxtHgt * 0.8 + 2 * CelMar
                Next

                ' The block's origin is the table's upper left corner; rows go down from it.
                For RowIdx As Integer = 0 To TblTxt.Count
                    AddLine(BlkRec, New Point3d(0, -RowIdx * RowHgt, 0), New Point3d(ColWid.Sum, -RowIdx * RowHgt, 0))
                Next
                AddLine(BlkRec, New Point3d(0, 0, 0), New Point3d(0, -TblHgt, 0))
                For ColIdx As Integer = 0 To GrdCol.Count - 1
                    For RowIdx As Integer = 0 To TblTxt.Count - 1
                        Dim CelTxt As String = TblTxt(RowIdx)(ColIdx)
                        If IsValid(CelTxt) Then
                            ' Backslashes and braces are MText codes, so they are escaped to show
                            ' as typed.
                            Dim MtxOid As ObjectId = AddMtext(BlkRec, New Point3d(ColPos + CelMar, -RowIdx * RowHgt - CelMar, 0), 0, AttachmentPoint.TopLeft,
                                                              CelTxt.Replace("\", "\\").Replace("{", "\{").Replace("}", "\}"))
                            DirectCast(MtxOid.GetObject(OpenMode.ForWrite), MText).TextHeight = TxtHgt
                        End If
                    Next
                    ColPos += ColWid(ColIdx)
                    AddLine(BlkRec, New Point3d(ColPos, 0, 0), New Point3d(ColPos, -TblHgt, 0))
                Next

                AddInsert(ActSpc, BlkRec, PntRes.Value, 1, 0, Nothing)
                TrnCad.Commit()
            End Using
        End If
    End Sub

End Module
