' Exports the active drawing's layer settings to an Excel workbook and then opens that workbook.
' The user picks the target file first, and nothing is built unless the dialog returns OK. The
' layers are read inside one transaction and ordered by name. Each layer becomes one row of a
' plain DataTable, which is then passed to SaveXLSx and FileLaunch.
Imports Autodesk.AutoCAD.DatabaseServices

Public Module SecLayReportCmd

    Public Sub LayerReportSub()
        Using theReportDlg As New SaveFileDialog
            theReportDlg.Filter = "Excel OpenXML Spreadsheet (*.xlsx)|*.xlsx"
            theReportDlg.Title = "Designate Spreadsheet"
            ' The suggested name is the active drawing's full path with its extension swapped, so
            ' plan.dwg becomes plan.xlsx in the same folder.
            theReportDlg.FileName = IO.Path.ChangeExtension(FullName(ActEdt()), ".xlsx")

            If theReportDlg.ShowDialog() = DialogResult.OK Then
                Dim theDataTable As New DataTable
                theDataTable.TableName = "Layers"
                ' The rows below are filled by column index 0 to 12, so adding or reordering a
                ' column here needs the matching index change there.
                theDataTable.Columns.Add("Status", GetType(Boolean))
                theDataTable.Columns.Add("Name", GetType(String))
                theDataTable.Columns.Add("On", GetType(Boolean))
                theDataTable.Columns.Add("Freeze", GetType(Boolean))
                theDataTable.Columns.Add("Lock", GetType(Boolean))
                theDataTable.Columns.Add("Color", GetType(String))
                theDataTable.Columns.Add("Linetype", GetType(String))
                theDataTable.Columns.Add("Lineweight", GetType(String))
                theDataTable.Columns.Add("Transparency", GetType(Integer))
                theDataTable.Columns.Add("PlotStyle", GetType(String))
                theDataTable.Columns.Add("Plot", GetType(Boolean))
                theDataTable.Columns.Add("NewVP", GetType(String))
                theDataTable.Columns.Add("Description", GetType(String))

                Using theLayerTrans As Transaction = ActDbs().TransactionManager.StartTransaction()
                    Dim theSortedDictionary As SortedDictionary(Of String, ObjectId) = New SortedDictionary(Of String, ObjectId)

                    Dim theLayerTable As LayerTable = ActDbs().LayerTableId.GetObject(OpenMode.ForRead)
                    ' IsUsed only holds meaningful values after usage data has been generated, so
                    ' this call must come before the Status column is filled.
                    theLayerTable.GenerateUsageData()
                    Dim theLinetypeTable As LinetypeTable = ActDbs().LinetypeTableId.GetObject(OpenMode.ForRead)

                    For Each theLayerId As ObjectId In theLayerTable
                        Dim theLayerTableRecord As LayerTableRecord = theLayerId.GetObject(OpenMode.ForRead)
                        ' Layer names are unique within the table, so Add never meets a duplicate
                        ' key, and the dictionary then yields the layers in name order.
                        theSortedDictionary.Add(theLayerTableRecord.Name, theLayerTableRecord.ObjectId)
                    Next

                    For Each theLayerPair As KeyValuePair(Of String, ObjectId) In theSortedDictionary
                        Dim theLayerTableRecord As LayerTableRecord = theLayerPair.Value.GetObject(OpenMode.ForRead)
                        Dim theLinetypeTableRecord As LinetypeTableRecord = theLayerTableRecord.LinetypeObjectId.GetObject(OpenMode.ForRead)

                        Dim theNewRow As DataRow = theDataTable.Rows.Add()
                        theNewRow(0) = theLayerTableRecord.IsUsed
                        theNewRow(1) = theLayerTableRecord.Name
                        ' The table stores visibility, so the On column is the inverse of IsOff.
                        theNewRow(2) = Not theLayerTableRecord.IsOff
                        theNewRow(3) = theLayerTableRecord.IsFrozen
                        theNewRow(4) = theLayerTableRecord.IsLocked
                        theNewRow(5) = theLayerTableRecord.Color.ToString
                        theNewRow(6) = theLinetypeTableRecord.Name
                        theNewRow(7) = WeightToString(theLayerTableRecord.LineWeight, -1, True)

                        If theLayerTableRecord.Transparency.IsByAlpha Then
                            ' This turns the 0 to 255 opacity alpha into a transparency
                            ' percentage. For example, alpha 255 gives 0, and alpha 127 gives
                            ' 50.2, which the Integer column stores as 50.
                            theNewRow(8) = 100 - (((theLayerTableRecord.Transparency.Alpha / 255) * 100))
                        Else
                            ' Transparency that is not set by alpha is reported as 0.
                            theNewRow(8) = 0
                        End If

                        theNewRow(9) = theLayerTableRecord.PlotStyleName
                        theNewRow(10) = theLayerTableRecord.IsPlottable
                        ' The Boolean value lands in a String column, so it is stored as the text
                        ' True or False.
                        theNewRow(11) = theLayerTableRecord.ViewportVisibilityDefault
                        theNewRow(12) = theLayerTableRecord.Description
                    Next

                End Using

                ' Saving runs after the transaction is disposed, because the table holds only
                ' copied values rather than open database objects.
                SaveXLSx(theDataTable, theReportDlg.FileName)
                FileLaunch(theReportDlg.FileName)
            End If
        End Using

    End Sub

End Module
