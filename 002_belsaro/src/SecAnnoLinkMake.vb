' Links AutoCAD annotation objects to cells in the running Excel instance. Each link names an
' Excel range and writes xdata on the object holding the workbook path, sheet, range name and file
' time. On the first tab, one cell's text goes into a new MText or into a picked attribute, text
' or MText. On the other tab, MulSel collects TEXT/MTEXT objects and MulMak matches each one's
' text to a cell in the Excel selection, then copies the cell text back. RngNam and OidLst are
' shared form state, so MulSel must run before MulMak, and RngNam must be set before AddXData
' runs.
Imports System.Windows.Forms
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Public Class SecAnnoLinkMake
    ''' <summary>
    ''' Range name generated most recently. AddXData copies it into the xdata, so callers assign it
    ''' first.
    ''' </summary>
    Private RngNam As String = ""
    ''' <summary>
    ''' Object ids picked by MulSel. MulMak iterates them and also indexes back into them using the
    ''' position stored in each sort record.
    ''' </summary>
    Private OidLst As New List(Of ObjectId)
    Private Structure MulRec
        Public WasUse As Boolean
        Public ObjHnd As Long
        Public CelRow As Integer
        Public CelCol As Integer
        Public StrLen As Integer
        Public StrVal As String
    End Structure
    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Re-reads Excel every time the form gains focus, so the fields follow whatever the user last
    ''' selected there. Any COM failure, such as Excel not running or no workbook open, lands in the
    ''' Catch and is only echoed.
    ''' </summary>
    Private Sub MainForm_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Try
            Dim XlsApp As Object = GetActiveObject("Excel.Application")
            Dim XlsSel As Object = XlsApp.Selection
            XlsFil.Text = XlsApp.ActiveWorkbook.FullName
            XlsSht.Text = XlsApp.ActiveWorkbook.ActiveSheet.Name
            If TabCon.SelectedIndex = 0 Then
                ' Single mode links exactly one cell, so a multi-cell selection shows placeholders
                ' and disables the make button.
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
            If XlsApp.ActiveWorkbook.Saved = False Then
                ' A FullName without a backslash means the workbook has never been saved to a
                ' path, so the xdata would record a bare name instead of a file path.
                If InStr(XlsFil.Text, "\") = 0 Then
                    MsgBox("Your Excel file does not appear to be saved.  Switch" & vbCrLf &
                           "to Excel and save to a valid file/path/name.",
                           MsgBoxStyle.Exclamation)
                End If
            End If
            ReleaseObject(XlsApp)
        Catch ex As Exception
            EchoString(ActEdt(), "DS> Excel Does Not Appear To Be Ready", True)
        End Try
    End Sub

    ''' <summary>
    ''' Persists the match rule, active tab and single-mode choices. MainForm_Load reads them back,
    ''' supplying its own defaults when a key is absent.
    ''' </summary>
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        RegPutValue("BELSARO", "AnnoLink", "MulRul", MulRul.SelectedIndex)
        RegPutValue("BELSARO", "AnnoLink", "TabCon", TabCon.SelectedIndex)
        RegPutValue("BELSARO", "AnnoLink", "SngNew", SngNew.Checked)
        RegPutValue("BELSARO", "AnnoLink", "SngExi", SngExi.Checked)
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        If DarkTheme(ActEdt()) Then SetDark(Me, AppUseBlu)
        MulRul.SelectedIndex = RegGetValue("BELSARO", "AnnoLink", "MulRul", 0)
        TabCon.SelectedIndex = RegGetValue("BELSARO", "AnnoLink", "TabCon", "0")
        SngNew.Checked = RegGetValue("BELSARO", "AnnoLink", "SngNew", True)
        SngExi.Checked = RegGetValue("BELSARO", "AnnoLink", "SngExi", False)
    End Sub

    ''' <summary>
    ''' The whole form rectangle must fit inside one screen's working area. A form that is even
    ''' partly off-screen, for example after a monitor is removed, is recentred.
    ''' </summary>
    Private Sub MainForm_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            Dim InsideScreen As Boolean = False
            For Each scrn As Screen In Screen.AllScreens
                If scrn.WorkingArea.Contains(New Rectangle(Me.Left, Me.Top, Me.Width, Me.Height)) Then
                    InsideScreen = True
                    Exit For
                End If
            Next
            If Not InsideScreen Then Me.CenterToParent()
        End If
    End Sub

    ''' <summary>
    ''' Reads every selected annotation's text, matches each to an unclaimed cell in the Excel
    ''' selection, replaces the text with the cell's and records the link in xdata.
    ''' </summary>
    Private Sub MulMak_Click(sender As Object, e As EventArgs) Handles MulMak.Click
        If OidLst.Count > 0 Then
            Try
                Dim AnnStr As String = ""
                Dim StrLst As New List(Of String)
                Using Tx1 As Transaction = ActDbs.TransactionManager.StartTransaction
                    Dim TxtCnt As Integer = 0
                    For Each TxtOid As ObjectId In OidLst
                        Dim AnnEnt As Entity = TxtOid.GetObject(OpenMode.ForRead)
                        If TypeOf AnnEnt Is DBText Then
                            AnnStr = DirectCast(AnnEnt, DBText).TextString
                        ElseIf TypeOf AnnEnt Is MText Then
                            AnnStr = DirectCast(AnnEnt, MText).Text
                        End If
                        ' Record layout is zero-padded length, text and index into OidLst,
                        ' separated by "¦". For example, "Pump" at index 2 gives "00004¦Pump¦2".
                        ' The padding makes an ordinal string sort order the records by length.
                        StrLst.Add(Format(AnnStr.Length, "00000") & "¦" & AnnStr & "¦" & TxtCnt.ToString)
                        TxtCnt = TxtCnt + 1
                    Next
                    Tx1.Commit()
                End Using
                ' Sorting then reversing puts the longest texts first. This lets them claim cells
                ' before shorter texts that would also match under Contains, StartsWith or
                ' EndsWith.
                StrLst.Sort()
                StrLst.Reverse()
                Dim XlsApp As Object = GetActiveObject("Excel.Application")
                Dim XlsSel As Object = XlsApp.Selection
                Dim CelRow As Integer = XlsSel.Row
                Dim CelCol As Integer = XlsSel.Column
                Dim RowCnt As Integer = XlsSel.Rows.Count
                Dim ColCnt As Integer = XlsSel.Columns.Count
                Using Tx1 As Transaction = ActDbs.TransactionManager.StartTransaction
                    ' Holds "row,col" offsets already claimed, so each cell links to at most one
                    ' annotation.
                    Dim CelUse As New HashSet(Of String)
                    For Each StrRec As String In StrLst
                        Dim XlsLst As New List(Of String)(StrRec.Split("¦", StringSplitOptions.None))
                        Dim XldVal As String = XlsLst.Item(1)
                        ' The index field is a string and is converted implicitly to the Integer
                        ' index.
                        Dim AnnOid As ObjectId = OidLst(XlsLst.Item(2))
                        Dim CelVal As String = ""
                        Dim RowPos As Integer
                        Dim ColPos As Integer
                        Dim FndMat As Boolean = False
                        ' Scans the selection row by row from its top-left cell. The first
                        ' matching cell not yet claimed wins.
                        For RowOfs As Integer = 0 To RowCnt - 1
                            For ColOfs As Integer = 0 To ColCnt - 1
                                CelVal = XlsApp.Cells(CelRow + RowOfs, CelCol + ColOfs).Text
                                Dim MatTru As Boolean = False
                                ' Every rule compares case-insensitively through ToUpper. A rule
                                ' text not listed here leaves MatTru False, so that annotation
                                ' gets no link.
                                Select Case MulRul.Text
                                    Case "FullMatch"
                                        MatTru = CelVal.ToUpper = XldVal.ToUpper
                                    Case "Contains"
                                        MatTru = CelVal.ToUpper.Contains(XldVal.ToUpper)
                                    Case "StartsWith"
                                        MatTru = CelVal.ToUpper.StartsWith(XldVal.ToUpper)
                                    Case "EndsWith"
                                        MatTru = CelVal.ToUpper.EndsWith(XldVal.ToUpper)
                                End Select
                                If MatTru AndAlso Not CelUse.Contains(RowOfs & "," & ColOfs) Then
                                    CelUse.Add(RowOfs & "," & ColOfs)
                                    RowPos = RowOfs
                                    ColPos = ColOfs
                                    FndMat = True
                                    Exit For
                                End If
                            Next
                            If FndMat Then Exit For
                        Next
                        If FndMat Then
                            ' Each matched cell gets its own name made from the "XLTOOL_" prefix
                            ' and DateTimeKey.
                            RngNam = "XLTOOL_" & DateTimeKey(Nothing)
                            Dim AnnEnt As Entity = AnnOid.GetObject(OpenMode.ForWrite)
                            XlsApp.Cells(CelRow + RowPos, CelCol + ColPos).Name = RngNam
                            Dim TypCod(5) As Short
                            Dim DxfVal(5) As String
                            If TypeOf AnnEnt Is DBText Then
                                ' Uses the cell's displayed Text, so the annotation receives the
                                ' same formatting Excel shows.
                                DirectCast(AnnEnt, DBText).TextString = CelVal
                            ElseIf TypeOf AnnEnt Is MText Then
                                Dim MTxt As MText = AnnEnt
                                SetText(MTxt, CelVal)
                            End If
                            ' Xdata layout is the 1001 application name, then 1000 strings:
                            ' version "3.0", workbook path, sheet, range name and workbook file
                            ' time. It matches the full layout written by AddXData.
                            TypCod(0) = 1001
                            DxfVal(0) = "DSTP_XLIMPORT"
                            TypCod(1) = 1000
                            DxfVal(1) = "3.0"
                            TypCod(2) = 1000
                            DxfVal(2) = XlsFil.Text
                            TypCod(3) = 1000
                            DxfVal(3) = XlsSht.Text
                            TypCod(4) = 1000
                            DxfVal(4) = RngNam
                            TypCod(5) = 1000
                            DxfVal(5) = FileTime(XlsFil.Text)
                            XdataSet(AnnEnt, TypCod, DxfVal)
                        End If
                    Next
                    Tx1.Commit()
                End Using
                ReleaseObject(XlsApp)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
            End Try
            ' Redraws even when the loop stopped on an exception, so partial changes become
            ' visible.
            Redraw(ActEdt, Nothing, 1)
        Else
            MsgBox("No Objects Selected", MsgBoxStyle.Exclamation, Me.Text)
        End If
    End Sub

    ''' <summary>
    ''' Clearing first means a cancelled or failed selection leaves OidLst empty, and MulMak then
    ''' reports no objects.
    ''' </summary>
    Private Sub MulSel_Click(sender As Object, e As EventArgs) Handles MulSel.Click
        OidLst.Clear()
        Dim FltLst As New List(Of TypedValue)
        ' The DXF start-code filter limits the pick to TEXT and MTEXT entities, the only types
        ' MulMak reads text from.
        FltLst.Add(New TypedValue(DxfCode.Start, "TEXT,MTEXT"))
        Dim Flt As New SelectionFilter(FltLst.ToArray)
        Dim Res As PromptSelectionResult = ActEdt.GetSelection(Flt)
        If Res.Status = PromptStatus.OK Then OidLst = New List(Of ObjectId)(Res.Value.GetObjectIds)
        MulCnt.Text = "(" & OidLst.Count.ToString & ") Objects Selected"
    End Sub

    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, "SecAnnoLink")
    End Sub

    Private Sub SngMak_Click(sender As Object, e As EventArgs) Handles SngMak.Click
        ' The form is hidden so the user can pick in the drawing. FormShow at the end restores it
        ' on every path.
        FormHide(ActEdt, Me, False)
        Dim AnnOid As ObjectId = ObjectId.Null
        If SngNew.Checked Then
            Dim PntOpt As New PromptPointOptions(vbCrLf & "DS> Pick Insertion Point:")
            Dim PntRes = ActEdt.GetPoint(PntOpt)
            If PntRes.Status = PromptStatus.OK Then
                Dim InsPnt As Point3d = PntRes.Value
                Using Tx1 As Transaction = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database.TransactionManager.StartTransaction
                    ' The new MText is committed in its own transaction before AddXData opens
                    ' another one to write to it.
                    AnnOid = AddMtext(ActSpc, PntRes.Value, 0, AttachmentPoint.TopLeft, SngTxt.Text)
                    Tx1.Commit()
                End Using
            End If
        Else
            ' A nested pick lets the user select an attribute inside a block reference as well as
            ' top-level text.
            Dim EntOpt As New PromptNestedEntityOptions(vbCrLf & "Select Annotation Object:")
            Dim EntRes As PromptEntityResult = ActEdt.GetNestedEntity(EntOpt)
            If EntRes.Status = PromptStatus.OK Then
                Dim AnnId As ObjectId = EntRes.ObjectId
                Using Tx1 As Transaction = ActDbs.TransactionManager.StartTransaction
                    Dim ValEnt As Entity = AnnId.GetObject(OpenMode.ForWrite)
                    If TypeOf ValEnt Is AttributeReference Then
                        Dim AttRef As AttributeReference = ValEnt
                        AttRef.TextString = SngTxt.Text
                        AnnOid = AnnId
                        ' The parent insert receives only the short xdata signature. The attribute
                        ' itself gets the full link data later through AddXData(AnnOid).
                        Dim BlkRef As BlockReference = ParentInsert(AttRef, OpenMode.ForRead)
                        BlkRef.UpgradeOpen()
                        AddXData(BlkRef.ObjectId, True)
                        Update(BlkRef)
                        AnnOid = AnnId
                    ElseIf TypeOf ValEnt Is DBText Then
                        Dim DBTxt As DBText = ValEnt
                        DBTxt.TextString = SngTxt.Text
                        Update(DBTxt)
                        AnnOid = AnnId
                    ElseIf TypeOf ValEnt Is MText Then
                        Dim MTxt As MText = ValEnt
                        SetText(MTxt, SngTxt.Text)
                        Update(MTxt)
                        AnnOid = AnnId
                    End If
                    Tx1.Commit()
                End Using
            End If
        End If
        ' AnnOid stays Null when a pick is cancelled or the picked entity is not an attribute,
        ' text or MText, so no range name is created.
        If AnnOid.IsValid Then
            RngNam = "XLTOOL_" & DateTimeKey(Nothing)
            Dim XlsApp As Object = Nothing
            Dim NamAdd As Boolean = False
            Try
                XlsApp = GetActiveObject("Excel.Application")
                With XlsApp
                    ' The name covers the whole Excel selection, which single mode limits to one
                    ' cell. If adding the name fails, no xdata is written.
                    .Names.Add(RngNam, .Selection)
                End With
                ' Reached only if Names.Add did not throw. The xdata write depends on it, so no
                ' object points at a range name that does not exist.
                NamAdd = True
            Catch ex As Exception
                EchoString(ActEdt(), "DS> Excel Range Name Could Not Be Added", True)
            End Try
            ' The COM reference is released whether or not the name was added.
            If XlsApp IsNot Nothing Then ReleaseObject(XlsApp)
            If NamAdd Then AddXData(AnnOid)
            Redraw(ActEdt, Nothing, 1)
        End If
        FormShow(ActEdt, Me, False)
    End Sub

    ''' <summary>
    ''' Writes link xdata onto an object in its own committed transaction. The full form needs the
    ''' form's current file and sheet fields and RngNam. SigOnl writes only the application name and
    ''' version.
    ''' </summary>
    Private Sub AddXData(PrcOid As ObjectId, Optional ByVal SigOnl As Boolean = False)
        If PrcOid.IsValid Then
            If Not SigOnl Then
                Dim TypCod(5) As Short
                Dim DxfVal(5) As String
                TypCod(0) = 1001
                DxfVal(0) = "DSTP_XLIMPORT"
                TypCod(1) = 1000
                DxfVal(1) = "3.0"
                TypCod(2) = 1000
                DxfVal(2) = XlsFil.Text
                TypCod(3) = 1000
                DxfVal(3) = XlsSht.Text
                TypCod(4) = 1000
                DxfVal(4) = RngNam
                TypCod(5) = 1000
                ' The workbook's file time is stored alongside the path.
                DxfVal(5) = FileTime(XlsFil.Text)
                Using Tx1 As Transaction = ActDbs.TransactionManager.StartTransaction
                    Dim EntObj As Entity = PrcOid.GetObject(OpenMode.ForWrite)
                    XdataSet(EntObj, TypCod, DxfVal)
                    Tx1.Commit()
                End Using
            Else
                ' Signature-only layout is the application name and version "3.0", with no file,
                ' sheet or range entries.
                Dim TypCod(1) As Short
                Dim DxfVal(1) As String
                TypCod(0) = 1001
                DxfVal(0) = "DSTP_XLIMPORT"
                TypCod(1) = 1000
                DxfVal(1) = "3.0"
                Using Tx1 As Transaction = ActDbs.TransactionManager.StartTransaction
                    Dim EntObj As Entity = PrcOid.GetObject(OpenMode.ForWrite)
                    XdataSet(EntObj, TypCod, DxfVal)
                    Tx1.Commit()
                End Using
            End If
            ' Redraws after either branch so the changes are visible at once.
            Redraw(ActEdt, Nothing, 1)
        End If
    End Sub
End Class
