' Exports the mass properties of user-selected 3D solids to Excel. After the user picks solids, a
' DataTable gets one row per solid holding its handle, change count, area and volume. Vector
' properties are stored as "X,Y,Z" text. The table is then passed to ExcelComDriver, and if the
' driver is not connected the error is echoed in the editor and shown in a message box.
Imports System.Runtime.InteropServices
Imports Autodesk.AutoCAD.Runtime
Imports System.Data
Imports System.Windows
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports System.Globalization
Public Module SecSolidExport

	Public Sub SolidExportSub()
		EchoString(ActEdt, "DS> Select Solids to Export ...", True)
		Dim SlpFlt As New List(Of TypedValue)
		' Group 0 with "3DSOLID" lets only solids be picked. Cancelling, or picking nothing, exits
		' before any table or Excel work.
		SlpFlt.Add(New TypedValue(0, "3DSOLID"))

		Dim FltDef As New SelectionFilter(SlpFlt.ToArray())
		Dim PrmRes As PromptSelectionResult = ActEdt.GetSelection(FltDef)
		If PrmRes.Status <> PromptStatus.OK Then Exit Sub

		' Rows are filled by column index 0 to 9 below, so any change to this column order must be
		' matched there.
		Dim DsoTbl As New DataTable
		DsoTbl.TableName = "Solids"
		DsoTbl.Columns.Add("ObjectId", GetType(String))
		DsoTbl.Columns.Add("Changes", GetType(Integer))
		DsoTbl.Columns.Add("Area", GetType(Double))
		DsoTbl.Columns.Add("Centroid", GetType(String))
		DsoTbl.Columns.Add("ExtMin", GetType(String))
		DsoTbl.Columns.Add("ExtMax", GetType(String))
		DsoTbl.Columns.Add("Moments", GetType(String))
		DsoTbl.Columns.Add("Products", GetType(String))
		DsoTbl.Columns.Add("Radii", GetType(String))
		DsoTbl.Columns.Add("Volume", GetType(Double))

		' Every value is read inside this transaction, which is never committed and changes
		' nothing.
		Using TrsCrr As Transaction = ActDbs.TransactionManager.StartTransaction

			For Each objID As ObjectId In PrmRes.Value.GetObjectIds

				Dim DsoObj As Solid3d = objID.GetObject(OpenMode.ForRead)
				Dim DsoRow As DataRow = DsoTbl.Rows.Add()
				' The handle is stored as the decimal text of its numeric value; for example,
				' handle 2A becomes "42".
				DsoRow(0) = DsoObj.ObjectId.Handle.Value.ToString
				DsoRow(1) = DsoObj.NumChanges
				DsoRow(2) = DsoObj.Area

				' Each vector is joined as X,Y,Z using F3, e.g. 1.5 becomes "1.500". F3 with the
				' invariant culture adds no group separators and always uses a dot decimal mark.
				DsoRow(3) = DsoObj.MassProperties.Centroid.X.ToString("F3", CultureInfo.InvariantCulture) & "," & DsoObj.MassProperties.Centroid.Y.ToString("F3", CultureInfo.InvariantCulture) & "," & DsoObj.MassProperties.Centroid.Z.ToString("F3", CultureInfo.InvariantCulture)
				DsoRow(4) = DsoObj.MassProperties.Extents.MinPoint.X.ToString("F3", CultureInfo.InvariantCulture) & "," & DsoObj.MassProperties.Extents.MinPoint.Y.ToString("F3", CultureInfo.InvariantCulture) & "," & DsoObj.MassProperties.Extents.MinPoint.Z.ToString("F3", CultureInfo.InvariantCulture)
				DsoRow(5) = DsoObj.MassProperties.Extents.MaxPoint.X.ToString("F3", CultureInfo.InvariantCulture) & "," & DsoObj.MassProperties.Extents.MaxPoint.Y.ToString("F3", CultureInfo.InvariantCulture) & "," & DsoObj.MassProperties.Extents.MaxPoint.Z.ToString("F3", CultureInfo.InvariantCulture)
				DsoRow(6) = DsoObj.MassProperties.MomentsOfIntertia.X.ToString("F3", CultureInfo.InvariantCulture) & "," & DsoObj.MassProperties.MomentsOfIntertia.Y.ToString("F3", CultureInfo.InvariantCulture) & "," & DsoObj.MassProperties.MomentsOfIntertia.Z.ToString("F3", CultureInfo.InvariantCulture)
				DsoRow(7) = DsoObj.MassProperties.ProductsOfIntertia.X.ToString("F3", CultureInfo.InvariantCulture) & "," & DsoObj.MassProperties.ProductsOfIntertia.Y.ToString("F3", CultureInfo.InvariantCulture) & "," & DsoObj.MassProperties.ProductsOfIntertia.Z.ToString("F3", CultureInfo.InvariantCulture)
				DsoRow(8) = DsoObj.MassProperties.RadiiOfGyration.X.ToString("F3", CultureInfo.InvariantCulture) & "," & DsoObj.MassProperties.RadiiOfGyration.Y.ToString("F3", CultureInfo.InvariantCulture) & "," & DsoObj.MassProperties.RadiiOfGyration.Z.ToString("F3", CultureInfo.InvariantCulture)
				DsoRow(9) = CType(DsoObj.MassProperties.Volume, Double)
			Next

		End Using

		' Connected decides between exporting and reporting LastError, and Using disposes the
		' driver on both paths.
		Using XlsPrg As New ExcelComDriver(False)

			If XlsPrg.Connected Then
				XlsPrg.ExportTable(DsoTbl)
			Else
				EchoString(ActEdt, XlsPrg.LastError, True)
				MsgBox("Excel Does Not Appear Ready", MsgBoxStyle.Exclamation, "BELSARO Error")
			End If
		End Using

	End Sub

End Module
