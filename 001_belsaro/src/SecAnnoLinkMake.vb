' Links AutoCAD annotation text to cells of the workbook open in Excel by giving Excel cells or
' ranges a workbook name and storing that name, the workbook path, the sheet and a file time as
' extended data on the drawing object. Each time the form is activated it reads the current Excel
' selection into its fields. On the single tab, one cell's text goes into a new or picked object.
' On the multi tab, texts picked with MulSel are matched against the cells of a multi-cell
' selection, so MulSel must run before MulMak. The rule, the tab and the new/existing choice
' persist in the registry from FormClosing to the next Load.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Public Class SecAnnoLinkMake
    ''' <summary>
    ''' Range name most recently generated by SngMak_Click or MulMak_Click; AddXData reads it, so it
    ''' must be assigned before AddXData writes the full link data.
    ''' </summary>
    Private RngNam As String = ""
    ''' <summary>
    ''' Filled by MulSel_Click and read by MulMak_Click, whose sort records store positions in this
    ''' list, so the list must stay unchanged while those records are used.
    ''' </summary>
    Private OidLst As New List(Of ObjectId)

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' Runs every time the form regains focus, so the fields follow the Excel selection after the
    ''' user switches back from Excel. Any COM failure, such as no running Excel or no open
    ''' workbook, only echoes a message.
    ''' </summary>
    Private Sub MainForm_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Try
            Dim XlsAct As Object = GenMarshal.GetActiveObject("Excel.Application")
            Dim XlsSel As Object = XlsAct.Selection
            XlsFil.Text = XlsAct.ActiveWorkbook.FullName
            XlsSht.Text = XlsAct.ActiveWorkbook.ActiveSheet.Name
            ' The single tab needs exactly one cell; for a selection of B2:C4 (3 rows, 2 columns)
            ' it shows "." placeholders and disables SngMak, while the other tab would show 3 and
            ' 2.
            If TabCon.SelectedIndex = 0 Then
                If XlsSel.Rows.Count > 1 Or XlsSel.Columns.Count > 1 Then
                    SngRow.Text = "."
                    SngCol.Text = "."
                    SngTxt.Text = "."
                    SngMak.Enabled = False
                Else
                    SngRow.Text = XlsSel.Row
                    SngCol.Text = XlsSel.Column
                    SngTxt.Text = XlsSel.Text
                    SngMak.Enabled = True
                End If
            Else
                MulRow.Text = XlsSel.Rows.Count
                MulCol.Text = XlsSel.Columns.Count
            End If
            ' A workbook that was never saved has a FullName with no path separator, so the file path
            ' stored in the link data would not be a path.
            If XlsAct.ActiveWorkbook.Saved = False AndAlso
                    InStr(XlsFil.Text, "\") = 0 AndAlso InStr(XlsFil.Text, "/") = 0 Then
                MsgBox("Your Excel file does not appear to be saved.  Switch" &
                        vbCrLf & "to Excel and save to a valid file/path/name.",
                        MsgBoxStyle.Exclamation)
            End If
            ' Releases the COM reference to Excel; it is reached only when no earlier step throws.
            GenMarshal.ReleaseObject(XlsAct)
        Catch ExcPrb As Exception
            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Excel Does Not Appear To Be Ready", True)
        End Try
    End Sub

    ''' <summary>
    ''' These four values are read back in MainForm_Load under the same BELSARO/AnnoLink keys.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        GenRegistry.RegPutValue("BELSARO", "AnnoLink", "MulRul", MulRul.SelectedIndex)
        GenRegistry.RegPutValue("BELSARO", "AnnoLink", "TabCon", TabCon.SelectedIndex)
        GenRegistry.RegPutValue("BELSARO", "AnnoLink", "SngNew", SngNew.Checked)
        GenRegistry.RegPutValue("BELSARO", "AnnoLink", "SngExi", SngExi.Checked)
    End Sub

    ''' <summary>
    ''' When nothing is stored yet, the defaults give the first match rule, the first tab and "new
    ''' object" checked.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt()) = True Then GenForms.SetDark(Me, AppSupport.AppUseBlu)
        MulRul.SelectedIndex = GenRegistry.RegGetValue("BELSARO", "AnnoLink", "MulRul", 0)
        TabCon.SelectedIndex = GenRegistry.RegGetValue("BELSARO", "AnnoLink", "TabCon", "0")
        SngNew.Checked = GenRegistry.RegGetValue("BELSARO", "AnnoLink", "SngNew", True)
        SngExi.Checked = GenRegistry.RegGetValue("BELSARO", "AnnoLink", "SngExi", False)
    End Sub

    ''' <summary>
    ''' If the saved form rectangle does not lie fully inside any screen's working area, for example
    ''' after a monitor was removed, the form is recentered on its parent; a form that is only
    ''' partly off-screen also counts as off-screen.
    ''' </summary>
    Private Sub MainForm_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Me.Visible = True Then
            Dim OnScr As Boolean = False
            For Each chkScr As Screen In Screen.AllScreens
                If chkScr.WorkingArea.Contains(New Rectangle(Me.Left, Me.Top,
                        Me.Width, Me.Height)) Then
                    OnScr = True
                    Exit For
                End If
            Next chkScr
            If OnScr = False Then CenterToParent()
        End If
    End Sub

    ''' <summary>
    ''' Reads the selected texts, sorts them longest first, then scans the Excel selection for each
    ''' text and links the text to the first unused cell that matches under the chosen rule.
    ''' </summary>
    Private Sub MulMak_Click(sender As Object, e As EventArgs) Handles MulMak.Click
        Dim MrgRow As Integer
        Dim MrgCol As Integer
        If OidLst.Count > 0 Then
            Try
                Dim StrVal As String = ""
                Dim MulRec As New List(Of String)
                Using TrsAct As Transaction =
                        SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                    Dim ObjInt As Integer = 0
                    For Each ObjIDs As ObjectId In OidLst
                        Dim ObjRef As Entity = ObjIDs.GetObject(OpenMode.ForRead)
                        If TypeOf ObjRef Is DBText Then
                            StrVal = CType(ObjRef, DBText).TextString
                        ElseIf TypeOf ObjRef Is MText Then
                            StrVal = CType(ObjRef, MText).Text
                        End If
                        ' Record layout is a padded length, the text and the list index, e.g.
                        ' "ABC" at index 2 gives "00003¦ABC¦2"; padding makes the string sort
                        ' order follow length for texts under 100000 characters.
                        MulRec.Add(Format(StrVal.Length, "00000") & "¦" &
                            StrVal & "¦" & ObjInt.ToString)
                        ObjInt += 1
                    Next ObjIDs
                    TrsAct.Commit()
                End Using
                ' Sorting and then reversing puts the longest texts first, so under Contains,
                ' StartsWith or EndsWith a long text such as "PUMP 12" claims its cell before the
                ' shorter "PUMP" can take it.
                MulRec.Sort()
                MulRec.Reverse()
                Dim XlsApp As Object
                XlsApp = GenMarshal.GetActiveObject("Excel.Application")
                Dim SelAct As Object = XlsApp.Selection
                ' Despite their names, ColMax holds the selection's row count and RowMax its
                ' column count, and the loops below use them that way.
                Dim BegRow As Integer = SelAct.Row
                Dim BegCol As Integer = SelAct.Column
                Dim ColMax As Integer = SelAct.Rows.Count
                Dim RowMax As Integer = SelAct.Columns.Count
                Using TrsAct As Transaction =
                        SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                    ' Keys are "row,col" offsets within the selection; a claimed cell is skipped
                    ' for every later text, so two identical texts link to two different cells.
                    Dim CelUse As New HashSet(Of String)
                    For Each LinRec As String In MulRec
                        Dim RecLst As List(Of String) = New List(Of String)(LinRec.Split("¦"c))
                        Dim SchTxt As String = RecLst(1)
                        Dim ObjRef As ObjectId = OidLst(CInt(RecLst(2)))
                        Dim CelVal As String = ""
                        Dim CelLoc As Boolean = False
                        ' Row-major scan: with FullMatch and equal cells at offsets (0,1) and
                        ' (2,0), the first of two identical texts gets (0,1) and the second gets
                        ' (2,0).
                        For RowIdx As Integer = 0 To ColMax - 1
                            For ColIdx As Integer = 0 To RowMax - 1
                                CelVal = XlsApp.Cells(BegRow + RowIdx, BegCol + ColIdx).Text
                                Dim CelEqu As Boolean = False
                                ' Every rule compares upper-cased strings, so matching ignores
                                ' case; a rule text other than these four matches nothing.
                                Select Case MulRul.Text
                                    Case "FullMatch"
                                        CelEqu = CelVal.ToUpper = SchTxt.ToUpper
                                    Case "Contains"
                                        CelEqu = CelVal.ToUpper.Contains(SchTxt.ToUpper)
                                    Case "StartsWith"
                                        CelEqu = CelVal.ToUpper.StartsWith(SchTxt.ToUpper)
                                    Case "EndsWith"
                                        CelEqu = CelVal.ToUpper.EndsWith(SchTxt.ToUpper)
                                End Select
                                If CelEqu AndAlso Not CelUse.Contains(RowIdx & "," & ColIdx) Then
                                    CelUse.Add(RowIdx & "," & ColIdx)
                                    MrgRow = RowIdx
                                    MrgCol = ColIdx
                                    CelLoc = True
                                    Exit For
                                End If
                            Next ColIdx
                            ' The inner Exit For leaves only the column loop, so this flag also
                            ' ends the row scan.
                            If CelLoc Then Exit For
                        Next RowIdx
                        If CelLoc Then
                            ' A fresh name is generated for each matched cell, so each text gets
                            ' its own named cell.
                            RngNam = "XLTOOL_" & GenDateTime.DateTimeKey(Nothing)
                            Dim PrcRef As Entity = ObjRef.GetObject(OpenMode.ForWrite)
                            ' Setting Name on the single cell defines the workbook name for that
                            ' cell only.
                            XlsApp.Cells(BegRow + MrgRow, BegCol + MrgCol).Name = RngNam
                            If TypeOf PrcRef Is DBText Then
                                ' CelVal still holds the matched cell's displayed text, because
                                ' the scan stops right after the match.
                                CType(PrcRef, DBText).TextString = CelVal
                            ElseIf TypeOf PrcRef Is MText Then
                                Dim PrcTrp As Entity = CType(PrcRef, MText)
                                SupExtEntity.SetText(PrcTrp, CelVal)
                                PrcTrp = CType(PrcTrp, MText)
                            End If
                            ' Group code 1001 carries the registered application name and 1000 a
                            ' string, giving the same six items as the full form in AddXData.
                            Dim LnkCod() As Short = {1001, 1000, 1000, 1000, 1000, 1000}
                            Dim LnkTxt() As String = {"DSTP_XLIMPORT", "3.0",
                                XlsFil.Text, XlsSht.Text, RngNam, GenSystem.FileTime(XlsFil.Text)}
                            SupExtEntity.XdataSet(PrcRef, LnkCod, LnkTxt)
                        End If
                    Next LinRec
                    TrsAct.Commit()
                End Using
                GenMarshal.ReleaseObject(XlsApp)
            Catch ExcPrb As Exception
                MsgBox(ExcPrb.Message, MsgBoxStyle.Exclamation, Me.Text)
            End Try
            ' Redraw runs whether or not the matching raised an error.
            SupExtEditor.Redraw(SupExtEditor.ActEdt(), Nothing, 1)
        Else
            MsgBox("No Objects Selected", vbOKOnly + vbExclamation, Me.Text)
        End If
    End Sub

    ''' <summary>
    ''' The list is cleared first, so a cancelled selection leaves zero objects and the label shows
    ''' zero.
    ''' </summary>
    Private Sub MulSel_Click(sender As Object, e As EventArgs) Handles MulSel.Click
        OidLst.Clear()
        Dim TypLst As List(Of TypedValue) = New List(Of TypedValue)
        ' The DXF start-code filter lets the selection accept only TEXT and MTEXT entities.
        TypLst.Add(New TypedValue(DxfCode.Start, "TEXT,MTEXT"))
        Dim SelFil As SelectionFilter = New SelectionFilter(TypLst.ToArray)
        Dim SelRes As PromptSelectionResult = SupExtEditor.ActEdt.GetSelection(SelFil)
        If SelRes.Status = PromptStatus.OK Then
            OidLst = New List(Of ObjectId)((SelRes.Value).GetObjectIds)
        End If
        MulCnt.Text = "(" & OidLst.Count.ToString & ") Objects Selected"
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt(), "SecAnnoLink")
    End Sub

    ''' <summary>
    ''' The form is hidden while the user picks in the drawing and shown again at the end on every
    ''' path.
    ''' </summary>
    Private Sub SngMak_Click(sender As Object, e As EventArgs) Handles SngMak.Click
        SupExtEditor.FormHide(SupExtEditor.ActEdt(), Me, False)
        ' Stays Null if a pick is cancelled or the picked entity is of another type, so the Excel
        ' naming step below is skipped.
        Dim ObjRes As ObjectId = ObjectId.Null
        If SngNew.Checked = True Then
            Dim PomOpt As New PromptPointOptions(vbCrLf & "DS> Pick Insertion Point:")
            Dim PomRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(PomOpt)
            If PomRes.Status = PromptStatus.OK Then
                Dim InsPnt As Point3d = PomRes.Value
                Using TrsAct As Transaction =
                        Core.Application.DocumentManager.MdiActiveDocument.
                            Database.TransactionManager.StartTransaction
                    ObjRes = SupExtBlockRec.AddMtext(SupExtEditor.ActSpc, PomRes.Value, 0,
                        AttachmentPoint.TopLeft, SngTxt.Text)
                    TrsAct.Commit()
                End Using
            End If
        Else
            ' A nested pick lets the user select an attribute inside a block reference as well as
            ' plain text.
            Dim SelOpt As New PromptNestedEntityOptions(vbCrLf & "Select Annotation Object:")
            Dim SelRes As PromptEntityResult = SupExtEditor.ActEdt.GetNestedEntity(SelOpt)
            If SelRes.Status = PromptStatus.OK Then
                Dim ObjOid As ObjectId = SelRes.ObjectId
                Using TrsAct As Transaction =
                        SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                    Dim ObjTPs As Entity = ObjOid.GetObject(OpenMode.ForWrite)
                    If TypeOf ObjTPs Is AttributeReference Then
                        Dim AttRefOb As AttributeReference = CType(ObjTPs, AttributeReference)
                        AttRefOb.TextString = SngTxt.Text
                        ObjRes = ObjOid
                        ' The parent block insert receives only the short marker data, the
                        ' application name and version, while the attribute itself gets the full
                        ' link data through ObjRes below.
                        Dim AttParIns As BlockReference = SupExtAttributeRef.ParentInsert(AttRefOb, OpenMode.ForRead)
                        CType(AttParIns, DBObject).UpgradeOpen()
                        AddXData(AttParIns.ObjectId, True)
                        SupExtEntity.Update(AttParIns)
                        ObjRes = ObjOid
                    ElseIf TypeOf ObjTPs Is DBText Then
                        Dim TxtProc As DBText = CType(ObjTPs, DBText)
                        TxtProc.TextString = SngTxt.Text
                        SupExtEntity.Update(TxtProc)
                        ObjRes = ObjOid
                    ElseIf TypeOf ObjTPs Is MText Then
                        Dim MtxProc As Entity = CType(ObjTPs, MText)
                        SupExtEntity.SetText(MtxProc, SngTxt.Text)
                        SupExtEntity.Update(CType(MtxProc, MText))
                        ObjRes = ObjOid
                    End If
                    TrsAct.Commit()
                End Using
            End If
        End If
        If ObjRes.IsValid = True Then
            RngNam = "XLTOOL_" & GenDateTime.DateTimeKey(Nothing)
            Dim XlsApp As New Object
            Try
                XlsApp = GenMarshal.GetActiveObject("Excel.Application")
                ' The whole current Excel selection is named. The link data is written only when
                ' the name was added.
                XlsApp.Names.Add(RngNam, XlsApp.Selection)
                AddXData(ObjRes, False)
            Catch ExcRes As Exception
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Excel Range Name Could Not Be Added", True)
            End Try
            GenMarshal.ReleaseObject(XlsApp)
            SupExtEditor.Redraw(SupExtEditor.ActEdt, Nothing, 1)
        End If
        SupExtEditor.FormShow(SupExtEditor.ActEdt(), Me, False)
    End Sub

    ''' <summary>
    ''' With SigOnl false it writes the full link data built from the form's file and sheet fields
    ''' and RngNam; with SigOnl true it writes only the application name and version. An invalid id
    ''' writes nothing. Each call opens its own transaction, which is nested when the caller already
    ''' holds one.
    ''' </summary>
    Private Sub AddXData(ByVal PrcOid As ObjectId, Optional SigOnl As Boolean = False)
        If PrcOid.IsValid = True Then
            If SigOnl = False Then
                Dim LnkCod() As Short = {1001, 1000, 1000, 1000, 1000, 1000}
                Dim LnkTxt() As String = {"DSTP_XLIMPORT", "3.0",
                    XlsFil.Text, XlsSht.Text, RngNam, GenSystem.FileTime(XlsFil.Text)}
                Using TrsAct As Transaction =
                        SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                    Dim AttRef As Entity = PrcOid.GetObject(OpenMode.ForWrite)
                    SupExtEntity.XdataSet(AttRef, LnkCod, LnkTxt)
                    TrsAct.Commit()
                End Using
            Else
                Dim LnkCod() As Short = {1001, 1000}
                Dim LnkTxt() As String = {"DSTP_XLIMPORT", "3.0"}
                Using TrsAct As Transaction =
                        SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                    Dim AttRef As Entity = PrcOid.GetObject(OpenMode.ForWrite)
                    SupExtEntity.XdataSet(AttRef, LnkCod, LnkTxt)
                    TrsAct.Commit()
                End Using
            End If
            SupExtEditor.Redraw(SupExtEditor.ActEdt(), Nothing, 1)
        End If
    End Sub

    Private Structure MulRec
        Public WasUse As Boolean
        Public ObjHnd As Long
        Public CelRow As Integer
        Public CelCol As Integer
        Public StrLen As Integer
        Public StrVal As String
    End Structure

End Class
