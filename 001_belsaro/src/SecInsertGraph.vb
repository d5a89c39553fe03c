' Pastes a clipboard image into the drawing by saving it as a temporary WMF file, asking the user
' for an insertion point, importing the metafile into a new block, and inserting that block into
' the current space. The temporary file is deleted at the end whether or not anything was
' inserted.
#Region " Imports "

Imports System.Windows.Forms

Imports System.IO
Imports System.Runtime.InteropServices

Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Runtime

#End Region

Public Module SecInsertGraph

    'Inserting image from clipboard

    Public Sub PasteClip()
        'if clipboard does not contain image than exit sub
        If Not Clipboard.ContainsImage Then
            MsgBox("Clipboard Does Not Contain Image", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        'copy image from clipboardto temporary file
        Dim strName As String = Path.GetTempPath() & "tempfile.wmf"
        If ClipboardMetafileHelper.SaveClipAsWmf(strName) Then
            'ask insert point and insert the block
            Dim pKeyopts As PromptPointOptions = _
                New PromptPointOptions(vbCrLf & "DS> Insertion Point (Upper Left Corner):")
            Dim pKeyres As PromptPointResult = SupExtEditor.ActEdt.GetPoint(pKeyopts)
            ' A cancelled or failed pick leaves the database untouched, because no transaction has
            ' been started yet.
            If pKeyres.Status = PromptStatus.OK Then
                'create temporary block
                Using trn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                    Dim tempBlk As ObjectId = SupExtDatabase.BlockAdd(SupExtDatabase.ActDbs, GenDateTime.DateTimeKey(Nothing))
                    Dim tempBlkRec As BlockTableRecord = tempBlk.GetObject(OpenMode.ForRead)
                    Dim tempMetaFileObjID As List(Of ObjectId) = _
                        GenMetafile.ImportWMF(tempBlkRec, strName)
                    'insert the block
                    SupExtBlockRec.AddInsert(SupExtEditor.ActSpc,
                                             tempBlkRec, pKeyres.Value, 1, 0, Nothing)
                    ' Without this commit, disposing the transaction aborts it and discards both
                    ' the new block and its insert.
                    trn.Commit()
                End Using
            End If
        End If
        'erase temp file
        File.Delete(strName)
    End Sub

End Module
