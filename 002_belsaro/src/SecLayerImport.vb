' Imports layer definitions from the cells selected in a running Excel instance into the active
' drawing. DisplayInfo copies the selection's displayed cell text into WrkArr, treating row 0 as
' column headings. It also fills every property combo box with "[heading]" entries and preselects
' those whose heading matches a keyword. Accept_Click then walks the data rows in one transaction,
' creating or fetching each named layer and setting its properties. A combo value in brackets
' takes that row's cell from the column with the same heading, while plain text is applied
' unchanged to every layer. WrkArr is the state shared between the two, so Accept does nothing
' until DisplayInfo has read a heading row plus at least one data row.
Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.DatabaseServices

Partial Public Class SecLayerImport
	''' <summary>
	''' Grid of cell text indexed (row, column), with headings in row 0; it stays Nothing until a
	''' successful Excel read and is redimensioned by each later read.
	''' </summary>
	Private WrkArr(,) As String

	Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
		Dim LayTmp As String = ""
		If WrkArr Is Nothing Then Return
		' TotRow includes the heading row, so a 3-row selection gives UBound 2, TotRow 3, and the
		' loop below processes rows 1 and 2 only.
		Dim TotRow As Integer = UBound(WrkArr) + 1
		Dim TotCol As Integer = UBound(WrkArr, 2) + 1

		' A selection holding only the heading row has UBound 0 and imports nothing.
		If UBound(WrkArr) < 1 Then
			Return
		End If

		SupExtEditor.ProgressInit(ActEdt, "Processing:", TotRow)
		Using Tx As Transaction = ActDbs.TransactionManager.StartTransaction
			Dim LayTab As LayerTable
			' Every change below joins this transaction and becomes permanent only at Tx.Commit,
			' so an exception escaping the loop disposes the uncommitted transaction and discards
			' all rows.
			LayTab = CType(ActDbs.LayerTableId.GetObject(OpenMode.ForWrite), LayerTable)

			For RowCur As Integer = 1 To TotRow - 1
				Dim LayNamTmp As String = LayNam.Text
				' Bracketed text is resolved against the headings; if no heading matches, the
				' bracketed text itself becomes the layer name.
				If LayNam.Text.StartsWith("[") Then
					For ColCur As Short = 0 To TotCol - 1
						If ($"[{WrkArr(0, ColCur)}]" = LayNam.Text) Then
							LayNamTmp = WrkArr(RowCur, ColCur)
							Exit For
						End If
					Next
				End If

				If IsValid(LayNamTmp) Then
					Dim LayT As LayerTableRecord = CType(LayerAdd(ActDbs, LayNamTmp, -1).GetObject(OpenMode.ForWrite), LayerTableRecord)
					' Layer names compare case-insensitively in the layer table, so a returned
					' record may differ from the requested text, for example only by case; it is
					' renamed in two steps through a DateTimeKey value.
					If Not LayT.Name.Equals(LayNamTmp) Then
						LayT.Name = DateTimeKey(Nothing)
						LayT.Name = LayNamTmp
					End If

					LayTmp = LayOnn.Text.ToUpper
					If LayOnn.Text.StartsWith("[") Then
						For ColCur As Integer = 0 To TotCol - 1
							If ($"[{WrkArr(0, ColCur)}]" = LayOnn.Text) Then
								LayTmp = WrkArr(RowCur, ColCur)
								Exit For
							End If
						Next
					End If
					' The source value means "on", so it is inverted into IsOff.
					LayT.IsOff = Not ToBoolean(LayTmp)

					LayTmp = LayFrz.Text
					If LayFrz.Text.StartsWith("[") Then
						For ColCur As Integer = 0 To TotCol - 1
							If ($"[{WrkArr(0, ColCur)}]" = LayFrz.Text) Then
								LayTmp = WrkArr(RowCur, ColCur)
								Exit For
							End If
						Next
					End If
					' Any exception while freezing is swallowed, so the row's remaining properties
					' are still applied.
					Try
						LayT.IsFrozen = ToBoolean(LayTmp)
					Catch ex As Exception
					End Try

					LayTmp = LayLok.Text
					If LayLok.Text.StartsWith("[") Then
						For ColCur As Integer = 0 To TotCol - 1
							If ($"[{WrkArr(0, ColCur)}]" = LayLok.Text) Then
								LayTmp = WrkArr(RowCur, ColCur)
								Exit For
							End If
						Next
					End If
					LayT.IsLocked = ToBoolean(LayTmp)

					LayTmp = ""
					' Only a non-empty cell under the matching heading is taken; otherwise LayTmp
					' stays empty for a bracketed selection.
					If LayCol.Text.StartsWith("[") Then
						For ColCur As Integer = 0 To TotCol - 1
							If ($"[{WrkArr(0, ColCur)}]" = LayCol.Text) AndAlso (WrkArr(RowCur, ColCur) <> "") Then
								LayTmp = WrkArr(RowCur, ColCur)
								Exit For
							End If
						Next
					Else
						LayTmp = LayCol.Text
					End If
					If IsValid(LayTmp) Then
						' "255,128,0" splits into three parts and becomes FromRgb(255,128,0). Any
						' other part count leaves the color unchanged, and a part above 255 or
						' non-numeric fails the Byte conversion.
						If LayTmp.Contains(",") Then  'True Color encoding:
							Dim ColStp = New List(Of String)(LayTmp.Split({","}, StringSplitOptions.None))
							If ColStp.Count = 3 Then
								LayT.Color = Autodesk.AutoCAD.Colors.Color.FromRgb(CType(ColStp(0), Byte), CType(ColStp(1), Byte), CType(ColStp(2), Byte))
							End If
						Else
							Dim LayInt As Integer = 0
							' Named colors map to ACI 1 to 7, and numeric text such as "30"
							' becomes index 30. Anything else stays 0, which is the ByBlock index.
							Select Case LayTmp.ToUpper
								Case "RED"
									LayInt = 1
								Case "YELLOW"
									LayInt = 2
								Case "GREEN"
									LayInt = 3
								Case "CYAN"
									LayInt = 4
								Case "BLUE"
									LayInt = 5
								Case "MAGENTA"
									LayInt = 6
								Case "WHITE"
									LayInt = 7
								Case Else
									If IsNumeric(LayTmp) Then LayInt = ToInteger(LayTmp)
							End Select
							LayT.Color = Autodesk.AutoCAD.Colors.Color.FromColorIndex(ColorMethod.ByAci, CShort(LayInt))
						End If
					End If

					LayTmp = LayLtp.Text
					If LayLtp.Text.StartsWith("[") Then
						For ColCur As Integer = 0 To TotCol - 1
							If ($"[{WrkArr(0, ColCur)}]" = LayLtp.Text) Then
								' An empty cell keeps the combo's own text, which DisplayInfo
								' defaults to "Continuous".
								If WrkArr(RowCur, ColCur) = "" Then Exit For
								LayTmp = WrkArr(RowCur, ColCur)
								Exit For
							End If
						Next
					End If
					LayT.LinetypeObjectId = LtypeAdd(ActDbs, LayTmp)

					LayTmp = LayLwt.Text
					If LayLwt.Text.StartsWith("[") Then
						For ColCur As Integer = 0 To TotCol - 1
							If ($"[{WrkArr(0, ColCur)}]" = LayLwt.Text) Then
								If WrkArr(RowCur, ColCur) = "" Then Exit For
								LayTmp = WrkArr(RowCur, ColCur)
								Exit For
							End If
						Next
					End If
					LayT.LineWeight = CType(WeightIndex(LayTmp), LineWeight)

					' LayPst is enabled only when PSTYLEMODE is 0, as set in MainForm_Load.
					If LayPst.Enabled Then
						LayTmp = LayPst.Text
						If LayPst.Text.StartsWith("[") Then
							For ColCur As Integer = 0 To TotCol - 1
								If ($"[{WrkArr(0, ColCur)}]" = LayPst.Text) AndAlso (WrkArr(RowCur, ColCur) <> "") Then
									LayTmp = WrkArr(RowCur, ColCur)
									Exit For
								End If
							Next
						End If
						If IsValid(LayTmp) Then
							' PlotStyleMode False means the drawing uses named plot styles. Only
							' names already in the plot style dictionary are assigned, and others
							' are skipped silently.
							If Not (ActDbs.PlotStyleMode) Then
								Dim PstNtb As DictionaryWithDefaultDictionary = CType(ActDbs.PlotStyleNameDictionaryId.GetObject(OpenMode.ForRead), DictionaryWithDefaultDictionary)
								If PstNtb.Contains(LayTmp) Then LayT.PlotStyleNameId = PstNtb.GetAt(LayTmp)
							End If
						End If
					End If

					LayTmp = IIf(IsValid(LayTrn.Text), LayTrn.Text, "0")
					If LayTrn.Text.StartsWith("[") Then
						For ColCur As Integer = 0 To TotCol - 1
							If ($"[{WrkArr(0, ColCur)}]" = LayTrn.Text) Then
								If IsValid(WrkArr(RowCur, ColCur)) Then
									LayTmp = WrkArr(RowCur, ColCur)
								Else
									LayTmp = "0"
								End If
								Exit For
							End If
						Next
					End If
					If IsValid(LayTmp) Then
						' The percentage becomes an alpha byte: 0 gives 255 (opaque), 50 gives
						' 127.5, which CByte rounds to 128, and 100 gives 0. Values outside 0 to
						' 100 fall outside the Byte range and raise an overflow.
						Dim TrnInt As Byte = CByte((1.0 - (ToSingle(LayTmp) / 100.0F)) * 255.0)
						LayT.Transparency = New Transparency(TrnInt)
					End If

					' Unless a column is chosen, every layer becomes plottable and the combo's
					' plain text is ignored.
					LayTmp = "Y"
					If LayPlt.Text.StartsWith("[") Then
						For ColCur As Integer = 0 To TotCol - 1
							If ($"[{WrkArr(0, ColCur)}]" = LayPlt.Text) Then
								LayTmp = WrkArr(RowCur, ColCur)
								Exit For
							End If
						Next
					End If
					' The comparison is exact, so only the uppercase "DEFPOINTS" name skips the
					' plot flag.
					If Not (LayNamTmp.Equals("DEFPOINTS")) Then LayT.IsPlottable = ToBoolean(LayTmp)

					' With a column chosen, an empty cell clears the description; plain text is
					' written to every layer.
					If LayDes.Text.StartsWith("[") Then
						For ColCur As Integer = 0 To TotCol - 1
							If ($"[{WrkArr(0, ColCur)}]" = LayDes.Text) Then
								If WrkArr(RowCur, ColCur) <> "" Then
									LayT.Description = WrkArr(RowCur, ColCur)
								Else
									LayT.Description = ""
								End If
								Exit For
							End If
						Next
					Else
						LayT.Description = LayDes.Text
					End If
				End If
				' The bar is bumped for every data row, including rows skipped for an invalid
				' name.
				SupExtEditor.ProgressBump(ActEdt)
			Next

			Tx.Commit()
		End Using
		SupExtEditor.ProgressStop(ActEdt)

		Close()
	End Sub

	Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
		Close()
	End Sub

	Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
		If e.KeyCode = Keys.Escape Then Close()
	End Sub

	Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
		If SupExtEditor.DarkTheme(ActEdt) Then SetDark(Me, AppUseBlu)

		' PSTYLEMODE 0 means named plot styles, the only mode in which a layer's plot style name
		' can be set.
		LayPst.Enabled = IIf(Autodesk.AutoCAD.ApplicationServices.Core.Application.GetSystemVariable("PSTYLEMODE") = 0, True, False)
		LblPst.Enabled = LayPst.Enabled

		Me.KeyPreview = True
	End Sub

	Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
		DisplayInfo()
	End Sub

	Private Sub MainForm_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
		If Me.Visible Then
			Dim OnScr As Boolean = False
			For Each SysMon As Screen In Screen.AllScreens
				' Unless the whole form fits inside one monitor's working area, for example after
				' a monitor is removed, the form is recentered on its parent.
				If SysMon.WorkingArea.Contains(New Rectangle(Me.Left, Me.Top, Me.Width, Me.Height)) Then
					OnScr = True
					Exit For
				End If
			Next
			If Not OnScr Then Me.CenterToParent()
		End If
	End Sub

	Private Sub RefLnk_Click(sender As Object, e As EventArgs) Handles RefLnk.Click
		DisplayInfo()
	End Sub

	Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
		SupExtEditor.ShowHelp(ActEdt, "SecLayerImport")
	End Sub

	Private Sub DisplayInfo()
		' The process check runs first because GetActiveObject throws when no Excel instance is
		' registered.
		If Process.GetProcessesByName("EXCEL").Length > 0 Then
			Me.Cursor = Cursors.WaitCursor
			DoEvents()

			Dim X As Object = GetActiveObject("Excel.Application")
			' Version text such as "9.0" gives 9, so anything older is rejected.
			If Int(Val(X.Version)) >= 9 Then
				Dim Wks, Sel As Object
				Dim TotRow As Integer
				Dim TotCol As Integer
				Dim RowCur As Integer
				Dim ColCur As Integer
				Dim SelRng As Object

				Wks = X.ActiveSheet
				Sel = X.Selection

				ProcFile.Text = X.ActiveWorkbook.FullName
				ProcSheet.Text = X.ActiveWorkbook.ActiveSheet.Name

				TotRows.Text = Sel.Rows.Count
				TotCols.Text = Sel.Columns.Count
				' These sizes are a whole sheet in the older 65536x256 grid and the newer
				' 1048576x16384 grid.
				If (TotRows.Text = "65536" And TotCols.Text = "256") Or (TotRows.Text = "1048576" And TotCols.Text = "16384") Then
					MsgBox("Notice: Entire sheet is selected!  Select only the portion" & vbCrLf & "of the sheet containing data you wish to process," & vbCrLf & "then choose the checkmark button to try again.", MsgBoxStyle.ApplicationModal)
					ReleaseObject(Sel)
					ReleaseObject(Wks)
					' Jumping to GetOut still releases X and restores the cursor. WrkArr keeps any
					' earlier read, so the combo lists below are rebuilt from that older data.
					GoTo GetOut
				End If
				If (TotRows.Text = "1" And TotCols.Text = "1") Then
					MsgBox("Notice: Only one cell is selected!  Select all of the rows" & vbCrLf & "of the sheet containing data you wish to process," & vbCrLf & "then choose the checkmark button to try again.", MsgBoxStyle.ApplicationModal)
					ReleaseObject(Sel)
					ReleaseObject(Wks)
					GoTo GetOut
				End If
				TotRow = Sel.Rows.Count
				TotCol = Sel.Columns.Count

				ReDim WrkArr(TotRow - 1, TotCol - 1)
				Dim strCell As String

				SupExtEditor.ProgressInit(ActEdt, "Evaluating:", TotRow)
				For RowCur = 0 To TotRow - 1
					For ColCur = 0 To TotCol - 1
						' Excel ranges are 1-based while WrkArr is 0-based. Each cell's COM object
						' is released right away so no reference outlives the loop.
						SelRng = Sel(RowCur + 1, ColCur + 1)
						' Text is the cell's displayed, formatted value rather than its raw value.
						strCell = SelRng.Text
						ReleaseObject(SelRng)
						WrkArr(RowCur, ColCur) = strCell
					Next
					SupExtEditor.ProgressBump(ActEdt)
				Next

				ReleaseObject(Sel)
				ReleaseObject(Wks)
				SupExtEditor.ProgressStop(ActEdt)
			Else
				MsgBox("Microsoft Excel Version is not supported" & vbCrLf &
				 "This application requires Excel 2000 or higher.", MsgBoxStyle.Critical)
			End If

GetOut:
			ReleaseObject(X)
			Me.Cursor = Cursors.Default
			DoEvents()
		Else
			MsgBox("Microsoft Excel file does not appear to be running." & vbCrLf &
			 "Launch Excel and open a spreadsheet file.  Then" & vbCrLf &
			 "return to AutoCAD and choose the 'Check' button" & vbCrLf &
			 "in the upper left corner of the dialog.", MsgBoxStyle.Exclamation)
		End If

		' Without Excel and without an earlier read, the combos are left as they were.
		If WrkArr Is Nothing Then Return
		LayNam.Items.Clear()
		LayOnn.Items.Clear()
		LayFrz.Items.Clear()
		LayLok.Items.Clear()
		LayCol.Items.Clear()
		LayLtp.Items.Clear()
		LayLwt.Items.Clear()
		LayPst.Items.Clear()
		LayTrn.Items.Clear()
		LayPlt.Items.Clear()
		LayDes.Items.Clear()

		Dim SrcFld As New List(Of String)
		For COL As Integer = 0 To UBound(WrkArr, 2)
			SrcFld.Add(WrkArr(0, COL))
		Next
		If SrcFld IsNot Nothing Then
			For Each FldNam As String In SrcFld
				LayNam.Items.Add($"[{FldNam}]")
				' Headings are tested in column order, so a later matching heading overrides an
				' earlier one for the same combo.
				If FldNam.ToUpper.Contains("NAME") Then LayNam.Text = $"[{FldNam}]"

				LayOnn.Items.Add($"[{FldNam}]")
				' "Description" contains "ON", hence the DESC exclusion.
				If FldNam.ToUpper.Contains("ON") AndAlso Not (FldNam.ToUpper.StartsWith("DESC")) Then LayOnn.Text = $"[{FldNam}]"

				LayFrz.Items.Add($"[{FldNam}]")
				If FldNam.ToUpper.Contains("FREEZE") Then LayFrz.Text = $"[{FldNam}]"

				LayLok.Items.Add($"[{FldNam}]")
				If FldNam.ToUpper.Contains("LOCK") Then LayLok.Text = $"[{FldNam}]"

				LayCol.Items.Add($"[{FldNam}]")
				If FldNam.ToUpper.Contains("COLOR") Then LayCol.Text = $"[{FldNam}]"

				LayLtp.Items.Add($"[{FldNam}]")
				If FldNam.ToUpper.Contains("TYPE") Then LayLtp.Text = $"[{FldNam}]"

				LayLwt.Items.Add($"[{FldNam}]")
				If FldNam.ToUpper.Contains("WEIGHT") Then LayLwt.Text = $"[{FldNam}]"

				LayPst.Items.Add($"[{FldNam}]")
				If FldNam.ToUpper.Contains("PLOTSTYLE") Then LayPst.Text = $"[{FldNam}]"

				LayTrn.Items.Add($"[{FldNam}]")
				If FldNam.ToUpper.StartsWith("TRANS") Then LayTrn.Text = $"[{FldNam}]"

				LayPlt.Items.Add($"[{FldNam}]")
				' The plot column must be named exactly "PLOT" in any case, because headings such
				' as "PLOTSTYLE" would also contain the word.
				If FldNam.ToUpper = "PLOT" Then LayPlt.Text = $"[{FldNam}]"

				LayDes.Items.Add($"[{FldNam}]")
				If FldNam.ToUpper.Contains("DESC") Then LayDes.Text = $"[{FldNam}]"
			Next
		End If

		' These constants apply to every row when no heading matched.
		LayOnn.Text = IIf(LayOnn.Text = "", "ON", LayOnn.Text)
		LayLtp.Text = IIf(LayLtp.Text = "", "Continuous", LayLtp.Text)
		LayLwt.Text = IIf(LayLwt.Text = "", "Default", LayLwt.Text)
	End Sub

End Class
