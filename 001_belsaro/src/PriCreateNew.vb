' Links a cell range selected in a running Excel instance into the active AutoCAD drawing as a
' block. DisplayStatus runs when the form is shown and when the Check button is clicked. It reads
' Excel's current selection and fills the form with the workbook path, the range size and whether
' the range already has a name. Accept_Click re-reads the selection, finds or adds a defined name,
' asks ExcelComDriver for a drawing file of the range, draws that file into a block named after
' the range, and inserts a reference tagged with extended data. ConRng.Tag carries "NEW" or "OLD"
' from the naming step to the later save and warning steps, and the form's options persist in the
' registry between Load and FormClosing.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry

Public Class PriCreateNew
    Dim IsInit As Boolean = True

    ''' <summary>
    ''' Steps run in a fixed order: validate the Excel selection, resolve the range name, then build
    ''' layers, block, insert and xdata in one transaction, then zoom, refocus and report. Problems
    ''' after the name step are collected in MyMsg and shown at the end rather than stopping the
    ''' command.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As System.EventArgs) Handles Accept.Click

        '*** Verify Excel Object
        Dim OleExc As Object = GetActiveExcelObject()
        ' GetActiveExcelObject has already shown its own message when it returns Nothing, so the
        ' check at the Return below exits silently.
        If OleExc IsNot Nothing Then
            Try
                ' TypeName reports the COM object's type name, so only a cell selection gets past
                ' this test.
                If TypeName(OleExc.Selection) = "Range" Then
                    ' A single cell is widened to the sheet's used range. For example, a click on
                    ' A1 in a sheet filled from A1 to F20 becomes A1:F20.
                    If OleExc.Selection.Rows.Count = 1 And OleExc.Selection.Columns.Count = 1 Then
                        OleExc.ActiveSheet.UsedRange.Select()
                        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Only One Cell Selected, Expanded To Used Range!", True)
                    End If
                Else
                    ' Any other selection, or none, stops the command here; DisplayStatus instead
                    ' replaces a picture or shape selection with the used range.
                    MessageBox.Show(Me, "Invalid Selection!" & vbCrLf & _
                                  "(Selection must be a range of cells)", "BELSARO", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    GenMarshal.ReleaseObject(OleExc)
                    OleExc = Nothing
                End If
            Catch ex As Exception
                ' Any COM error while inspecting the selection releases Excel and clears the
                ' reference, which makes the Return below end the command.
                GenMarshal.ReleaseObject(OleExc)
                OleExc = Nothing
            End Try
        End If
        If OleExc Is Nothing Then Return

        '*** Create Named Range
        Dim MyMsg As String = ""
        ' The result is a table name, an existing workbook or sheet name that refers to exactly
        ' this selection, or an empty string.
        Dim RngNam As String = GetRangeName(OleExc.Selection, OleExc)
        ' The tag is set before a name is generated, so "NEW" marks a name that this command adds
        ' to the workbook.
        ConRng.Tag = If(RngNam = "", "NEW", "OLD")
        If RngNam = "" Then RngNam = GenerateAndAddRangeName(OleExc.Selection)
        If RngNam = "" Then
            MessageBox.Show(Me, "Unable to create a named range in the workbook!", "BELSARO", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            GenMarshal.ReleaseObject(OleExc)
            Return
        End If
        ' ConRng.Text is used from here on as the block name and as the driver's range name.
        ConRng.Text = RngNam
        GenMarshal.ReleaseObject(OleExc)

        '*** Main Area
        Dim EntId As ObjectId = ObjectId.Null
        ' A single transaction covers layer creation, the block definition, the insert and the
        ' xdata. It is committed even when MyMsg has collected errors, so layers or a block
        ' definition made before the failure are kept.
        Using AcTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction

            If AcTrn Is Nothing Then
                ' This only echoes the problem and carries on; the commit at the end of the block
                ' is skipped when there is no transaction.
                SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Error: Failed to start transaction!", True)
            End If

            '*** Setup assembly drawing style
            PriSupport.StySet = AppSupport.SettingsRead(AppSupport.FindStyleByName(StyLst.Text, "XSF"))

            '*** XSFLayer
            SupExtDatabase.LayerList(SupExtDatabase.ActDbs, False)
            ' Each name is used for two style keys. For "Fill", the key "FillLayer" names the
            ' layer, and a non-empty "FillOvrCol" gives that layer an ACI colour.
            For Each FunStr As String In {"Fill", "Line", "Text"}
                Dim ColNam As String = FunStr & "Layer"
                If GenStrings.IsValid(PriSupport.StySet.Item(ColNam)) Then
                    Dim AniLerId As ObjectId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, PriSupport.StySet.Item(ColNam), -1)
                    If PriSupport.StySet.Item(FunStr & "OvrCol").Length > 0 Then
                        ' The colour text must convert to a Short. If it does not, CType throws,
                        ' and the transaction is disposed without a commit.
                        CType(AniLerId.GetObject(OpenMode.ForWrite), LayerTableRecord).Color = Autodesk.AutoCAD.Colors.Color.FromColorIndex(Autodesk.AutoCAD.Colors.ColorMethod.ByAci, CType(PriSupport.StySet.Item(FunStr & "OvrCol"), Short))
                    End If
                End If
            Next

            '*** Style set
            If PriSupport.StySet IsNot Nothing Then AppSupport.DefaultsPut(PriSupport.StySet)
            ' Commas become points so that "1,5" is read as "1.5". The same value is written to
            ' the xdata below.
            Dim SclFctr As Double = GenStrings.ToDouble(SclFac.Text.Replace(",", "."))

            '*** Instantiate excel class
            Using ExcDri As New ExcelComDriver(False)

                '*** Convert designated range
                Me.Cursor = Cursors.WaitCursor
                ' The file path comes back from the driver, and the file's existence decides which
                ' branch runs. The temporary file is deleted only in the branch where it exists.
                Dim DwgFil As String = ExcDri.RangeToFile(SclFctr)

                '*** Check if file was created
                If IO.File.Exists(DwgFil) Then

                    '*** Generate linked block
                    Dim BlkTblRecId As ObjectId = ObjectId.Null
                    ' An existing block of the same name is reused, so linking an already named
                    ' range draws into the block definition that is already there.
                    If Not SupExtDatabase.BlockList(SupExtDatabase.ActDbs, False, False).Contains(ConRng.Text) Then
                        BlkTblRecId = SupExtDatabase.BlockAdd(SupExtDatabase.ActDbs, ConRng.Text)
                    Else
                        BlkTblRecId = SupExtDatabase.BlockDictionary(SupExtDatabase.ActDbs, False, False).Item(ConRng.Text)
                    End If

                    '*** Draw file contents to block
                    If BlkTblRecId <> ObjectId.Null AndAlso _
                        PriSupport.DrawToBlock(DwgFil, BlkTblRecId) Then

                        '*** Create spreadsheet if it doesn't exist
                        If ConRng.Tag = "NEW" Then
                            ' ConRng.Tag is set to "NEW" when no existing name matched the
                            ' selection.
                            ExcDri.RangeName = ConRng.Text
                            ' Saving is optional. If it is skipped, the new name exists only in
                            ' the open workbook, and the echo after the zoom warns about this.
                            If ConSav.Checked Then ExcDri.SaveFile()
                        End If

                        '*** Insert
                        Dim InsPoi As New Point3d(GenStrings.ToDouble(HorPos.Text), GenStrings.ToDouble(VerPos.Text), 0)
                        Dim BlkTblRec As BlockTableRecord = BlkTblRecId.GetObject(OpenMode.ForRead)
                        ' The reference goes into the current space with scale 1 and rotation 0.
                        Dim BlkRef As BlockReference = SupExtBlockRec.AddInsert(SupExtEditor.ActSpc, BlkTblRec, InsPoi, 1, 0, Nothing)


                        '*** Adjust properties
                        If AppSupport.HasValidKey(PriSupport.StySet, "InsLayer") Then
                            BlkRef.LayerId = SupExtDatabase.LayerAdd(SupExtDatabase.ActDbs, PriSupport.StySet.Item("InsLayer"), -1)
                        End If
                        ' Colour index 256 is ByLayer, so the reference takes its colour from its
                        ' layer.
                        BlkRef.ColorIndex = 256

                        '*** Set extended Data Template(2010), 
                        '    File, File Date/Time, Range Name, Style Name, Scale factor
                        Dim XLsFil As String = ConFil.Text
                        ' An empty timestamp means no xdata is written and EntId stays null, which
                        ' also skips the zoom and the echoes below.
                        Dim FilTim As String = ExcDri.GetDateTime(XLsFil)
                        ' A relative path needs the drawing to have a saved file name. If the
                        ' relative path comes back invalid, the full workbook path is kept.
                        If RelPth.Checked AndAlso _
                            SupExtEditor.Titled(SupExtEditor.ActEdt) Then
                            Dim FilRel As String = GenSystem.GetRelativePath(SupExtEditor.FullName(SupExtEditor.ActEdt), XLsFil)
                            If GenStrings.IsValid(FilRel) Then XLsFil = FilRel
                        End If

                        If GenStrings.IsValid(FilTim) Then
                            ' The eight slots, indexes 0 to 7, must keep this order: application
                            ' name (code 1001), then strings (code 1000) for "6.00", file, "0",
                            ' range name, file time, style name and scale.
                            Dim tcs As Short() = New Short(7) {}
                            Dim vls As String() = New String(7) {}
                            tcs(0) = 1001
                            vls(0) = "DSTP_BELSARO"
                            tcs(1) = 1000
                            vls(1) = "6.00"
                            tcs(2) = 1000
                            vls(2) = XLsFil
                            tcs(3) = 1000
                            vls(3) = "0"
                            tcs(4) = 1000
                            vls(4) = RngNam
                            tcs(5) = 1000
                            vls(5) = FilTim
                            tcs(6) = 1000
                            vls(6) = StyLst.Text
                            tcs(7) = 1000
                            ' The scale is written with six decimals, so 2.5 is stored as
                            ' "2.500000".
                            vls(7) = Format(SclFctr, "0.000000")
                            SupExtEntity.XdataSet(BlkRef, tcs, vls)
                            ' EntId is set only when the xdata is written, so the later zoom and
                            ' echo run only for a fully tagged insert.
                            EntId = BlkRef.ObjectId
                        Else
                            MyMsg += "Error Obtaining File Date/Time" & vbNewLine
                        End If
                    Else
                        MyMsg += "Error drawing contents to block definition" & vbNewLine
                    End If

                    '*** Kill the file
                    IO.File.Delete(DwgFil)
                Else
                    ' A missing file means the range could not be converted; no block is made and
                    ' nothing is committed beyond the layers.
                    MyMsg += "Unable to process designated range !!!" & vbNewLine
                End If
                Me.Cursor = Cursors.Default
            End Using
            If AcTrn IsNot Nothing Then AcTrn.Commit()
        End Using

        '*** Zoom And Echo
        If EntId.IsValid Then
            If ZomAre.Checked Then
                ' A new transaction is needed because the first one has already been disposed. The
                ' reference's extents set the zoom window, with 0.05 passed to ZoomWindow.
                Using AcTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
                    Dim BlkRef As BlockReference = EntId.GetObject(OpenMode.ForRead)
                    SupExtEditor.ZoomWindow(SupExtEditor.ActEdt, BlkRef.GeometricExtents.MinPoint, BlkRef.GeometricExtents.MaxPoint, 0.05)
                    AcTrn.Commit()
                End Using
                SupExtEditor.Redraw(SupExtEditor.ActEdt, Nothing, 1)
            End If
            ' The warning appears only for a name added in this run whose workbook was not saved
            ' by the command.
            If ConRng.Tag = "NEW" And Not ConSav.Checked Then
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> A new link named " & RngNam & " was created.", True)
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> The linked spreadsheet should be saved before closing !!!", True)
            End If
        End If

        '*** Activate the CAD window
        AppActivate(SupExtEditor.Caption(SupExtEditor.ActEdt))
        '*** Close dialog
        If ClsDia.Checked Then Close()
        '*** Display message
        If GenStrings.IsValid(MyMsg) Then MsgBox(MyMsg, MsgBoxStyle.Exclamation, Me.Text)

    End Sub
    ''' <summary>
    ''' The Check button repeats the status scan, for example after Excel is started or the
    ''' selection changes.
    ''' </summary>
    Private Sub ChkMos_Click(sender As Object, e As System.EventArgs) Handles ConChk.Click
        DisplayStatus()
    End Sub

    Private Sub InsPik_Click(sender As System.Object, e As System.EventArgs) Handles InsPik.Click
        ' The dialog is hidden so the user can pick in the drawing. It is shown again whatever the
        ' prompt returns, and a cancelled pick leaves both fields unchanged.
        SupExtEditor.FormHide(SupExtEditor.ActEdt(), Me, False)
        Dim PoiOPt As New PromptPointOptions(vbCrLf & "DS> Pick Insertion Point (Upper Left Corner):")
        Dim PoiRes As PromptPointResult = SupExtEditor.ActEdt.GetPoint(PoiOPt)
        If PoiRes.Status = PromptStatus.OK Then
            ' Coordinates are stored as text with four decimals and parsed back in Accept_Click.
            HorPos.Text = Format(PoiRes.Value.X, "0.0000")
            VerPos.Text = Format(PoiRes.Value.Y, "0.0000")
        End If
        SupExtEditor.FormShow(SupExtEditor.ActEdt(), Me, False)
    End Sub

    ''' <summary>
    ''' The keys match the ones read in MainForm_Load. Note that ConSav is stored under "SavFil".
    ''' </summary>
    Private Sub MainForm_FormClosing(ByVal sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        '*** Save Registry Values
        GenRegistry.RegPutValue("BELSARO", "Create", "LstSty", StyLst.Text)
        GenRegistry.RegPutValue("BELSARO", "Create", "ZomAre", ZomAre.Checked)
        GenRegistry.RegPutValue("BELSARO", "Create", "RelPth", RelPth.Checked)
        GenRegistry.RegPutValue("BELSARO", "Create", "SavFil", ConSav.Checked)
        GenRegistry.RegPutValue("BELSARO", "Create", "ClsDia", ClsDia.Checked)
    End Sub
    Private Sub MainForm_KeyDown(ByVal sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' This handler sees the key because MainForm_Load sets KeyPreview.
        If e.KeyCode = Keys.Escape Then Close()
    End Sub

    ''' <summary>
    ''' Load themes the form, fills the style list from the XSF style files, then restores the saved
    ''' choices. IsInit is cleared only at the end.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        '*** Dark Mode Support
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then GenForms.SetDark(Me, AppSupport.AppUseBlu)

        '*** Set title
        Me.Text = "BELSARO " & My.Application.Info.Version.Major.ToString & "." & My.Application.Info.Version.Minor.ToString & " Create New"

        '*** Set styles and initialize
        Dim FilLst As List(Of String) = AppSupport.FindStylesAll("XSF")
        For Each FilNam As String In FilLst
            StyLst.Items.Add(IO.Path.GetFileNameWithoutExtension(FilNam))
        Next

        '*** Restore selection from defaults file
        Dim DefLst As String = GenRegistry.RegGetValue("BELSARO", "Create", "LstSty", "")
        ' The saved style is restored only if its file still exists. Otherwise the first style in
        ' the list is chosen, when the box is still empty.
        If DefLst <> "" AndAlso StyLst.Items.Contains(DefLst) Then
            StyLst.Text = DefLst
        Else
            If StyLst.Text = "" AndAlso StyLst.Items.Count > 0 Then StyLst.Text = CStr(StyLst.Items.Item(0))
        End If

        '*** Set checkboxes
        ZomAre.Checked = GenRegistry.RegGetValue("BELSARO", "Create", "ZomAre", True)
        RelPth.Checked = GenRegistry.RegGetValue("BELSARO", "Create", "RelPth", False)
        ConSav.Checked = GenRegistry.RegGetValue("BELSARO", "Create", "SavFil", False)
        ClsDia.Checked = GenRegistry.RegGetValue("BELSARO", "Create", "ClsDia", True)

        '*** Check for drawing title
        If Not SupExtEditor.Titled(SupExtEditor.ActEdt) Then
            ' A relative path needs the drawing's own file name, which an untitled drawing does
            ' not have.
            RelPth.Enabled = False
        End If

        '*** Init form
        Me.KeyPreview = True
        IsInit = False
    End Sub
    Private Sub MainForm_Shown(ByVal sender As Object, e As System.EventArgs) Handles MyBase.Shown
        ' The status scan waits until Shown so that Excel prompts and messages appear over a
        ' visible form.
        DisplayStatus()
    End Sub

    Private Sub MainForm_VisibleChanged(sender As Object, e As System.EventArgs) Handles MyBase.VisibleChanged
        ' FrmOut becomes True only when a single screen's working area fully contains the form. A
        ' form left partly off a removed monitor is centred on its parent.
        If Me.Visible Then
            Dim FrmOut As Boolean = False
            For Each scrn As Screen In Screen.AllScreens
                If scrn.WorkingArea.Contains(New Rectangle(Me.Left, Me.Top, Me.Width, Me.Height)) Then
                    FrmOut = True
                    Exit For
                End If
            Next
            If Not FrmOut Then Me.CenterToParent()
        End If
    End Sub

    Private Sub ShoHlp_Click(sender As System.Object, e As System.EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt, "PriCreateNew")
    End Sub
    Private Sub StyLst_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles StyLst.SelectedIndexChanged
        ' Changing the style copies its scale into SclFac, using "PntScale" first and "PntScl"
        ' second. If neither key exists, the field keeps its value.
        Dim StySet As Dictionary(Of String, String) = AppSupport.SettingsRead(AppSupport.FindStyleByName(StyLst.Text, "XSF"))

        '*** Scale
        If StySet.ContainsKey(Key:="PntScale") Then
            SclFac.Text = StySet.Item(Key:="PntScale")
        ElseIf StySet.ContainsKey(Key:="PntScl") Then
            SclFac.Text = StySet.Item(Key:="PntScl")
        End If
    End Sub
    Private Function GetActiveExcelObject() As Object
        Dim tmpExc As Object = Nothing
        Try
            ' Getting the active object throws when no Excel instance is registered. The message
            ' is shown and Nothing is returned.
            tmpExc = GenMarshal.GetActiveObject("Excel.Application")
        Catch Ex As Exception
            MsgBox("Microsoft Excel does not appear to be running." & vbCrLf & _
                   "Launch Excel and open a spreadsheet file.  Then" & vbCrLf & _
                   "return to CAD and choose the 'Check' button" & vbCrLf & _
                   "in the upper left corner of the dialog.", MsgBoxStyle.Exclamation, Title:="BELSARO Message")
            tmpExc = Nothing
        End Try
        Return tmpExc
    End Function

    '*** Get Range by Workbook Level Name
    Public Function WorkbookLevelAddress(rng) As String
        Dim tmp As String = ""
        Dim shtNam As String = rng.Parent.Name
        ' Sheet names that do not start with a letter or underscore, or that hold other
        ' characters, are quoted with inner apostrophes doubled. "My Data" becomes "'My Data'".
        If Not System.Text.RegularExpressions.Regex.IsMatch(shtNam, "^[\p{L}_][\p{L}\p{N}_.]*$") Then shtNam = "'" & shtNam.Replace("'", "''") & "'"
        Dim ra As Object
        Dim i As Integer = 0
        For Each ra In rng.Areas
            If i > 0 Then tmp &= ","
            tmp = tmp & shtNam & "!" & ra.Address
            i = i + 1
        Next
        Return "=" & tmp
    End Function
    '*** Name range
    Public Function GetRangeName(ByVal rng As Object, ByVal appObj As Object) As String
        If rng Is Nothing Then
            Throw New ArgumentNullException("rng")
        End If
        Dim sht As Object = rng.Worksheet
        Dim wk As Object = appObj.ActiveWorkbook
        Dim rngAdr As String = WorkbookLevelAddress(rng)
        Dim rngNam As String = ""

        '*** Check for part of a list and return if found
        Try
            ' A range inside an Excel table returns the table name. Errors reading ListObject are
            ' ignored and the name search continues.
            Dim tbl As Object = rng.ListObject
            If tbl IsNot Nothing Then
                Return tbl.Name
            End If
        Catch
        End Try

        '*** Check for workbook level Defined Name
        For Each nm As Object In wk.Names
            Try
                ' Names starting with "_" and print areas are skipped, so they are never returned
                ' as link names.
                If nm.Name.StartsWith("_") OrElse nm.Name.Contains("Print_Area") Then
                    Continue For
                End If
                If CStr(nm.RefersTo) = rngAdr Then
                    rngNam = nm.Name
                    '*** Check for Named Range with Sheet Name
                    If rngNam.Contains("!") Then
                        rngNam = rngNam.Substring(rngNam.IndexOf("!") + 1)
                    End If
                    Exit For
                End If
            Catch ex As Exception
            End Try
        Next

        '*** No workbook level named range.  Check worksheet level range.
        If rngNam = "" Then
            ' This loop runs only when no workbook-level name matched.
            For Each nm As Object In sht.Names
                Try
                    If nm.Name.StartsWith("_") OrElse nm.Name.Contains("Print_Area") Then
                        Continue For
                    End If
                    If CStr(nm.RefersTo) = rngAdr Then
                        rngNam = nm.Name
                        '*** Check for Named Range with Sheet Name
                        If rngNam.Contains("!") Then
                            rngNam = rngNam.Substring(rngNam.IndexOf("!") + 1)
                        End If
                        Exit For
                    End If
                Catch ex As Exception
                End Try
            Next
        End If

        Return rngNam
    End Function
    '*** Generate unique rangename
    Public Function GenerateAndAddRangeName(ByVal rng As Object) As Object
        Dim ret As Object = Nothing
        ' The name is "BELSARO_" followed by GenDateTime.DateTimeKey's text. DisplayStatus builds
        ' its default name the same way.
        Dim rngNam As String = "BELSARO_" & GenDateTime.DateTimeKey(Nothing)

        '*** Generate Defined Name
        Try
            ' A range's Parent.Parent is its workbook. If the name cannot be added, an empty
            ' string is returned.
            ret = rng.Parent.Parent
        Catch
        End Try

        If ret IsNot Nothing Then
            Try
                ret.Names.Add(Name:=rngNam, RefersTo:=rng)
            Catch
                rngNam = ""
            End Try
        Else
            rngNam = ""
        End If

        Return rngNam
    End Function

    ''' <summary>
    ''' Fills the form from Excel's current state without adding names. It is skipped when no EXCEL
    ''' process exists, so the "not running" message appears only if the process exists but cannot
    ''' be reached.
    ''' </summary>
    Private Sub DisplayStatus()

        '*** Display default Location
        If Process.GetProcessesByName("EXCEL").Length > 0 Then

            '*** Get Excel Object
            Dim OleExc As Object = Nothing
            OleExc = GetActiveExcelObject()
            If OleExc IsNot Nothing Then
                If TypeName(OleExc.Selection) = "Range" Then
                    If OleExc.Selection.Rows.Count = 1 And OleExc.Selection.Columns.Count = 1 Then
                        OleExc.ActiveSheet.UsedRange.Select()
                        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Only One Cell Selected, Expanded To Used Range!", True)
                    End If
                ElseIf TypeName(OleExc.Selection) = "Picture" Or TypeName(OleExc.Selection) = "ShapeRange" Then
                    OleExc.ActiveSheet.UsedRange.Select()
                    SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Image Selected, Reselected Used Range!", True)
                End If

                '*** Continue
                Dim OleWrk As Object = OleExc.ActiveWorkbook
                ' Without an open workbook, the form keeps its previous contents.
                If OleWrk Is Nothing Then
                    GenMarshal.ReleaseObject(OleExc)
                    Return
                End If
                Dim OleSht As Object = OleWrk.Sheets(1)

                If TypeName(OleSht) <> "Worksheet" And OleWrk.Sheets.Count > 1 Then OleSht = OleWrk.Sheets(2)
                Dim ShtRng As Object = OleSht.UsedRange
                Dim RowCnt As Integer = OleExc.Selection.Rows.Count
                Dim ColCnt As Integer = OleExc.Selection.Columns.Count

                '*** Selected Area Margin Check
                If Not CBool(IIf(OleExc.ActiveWorkbook.Path = "", False, True)) Then MsgBox("Microsoft Excel Spreadsheet Not Saved !!!", MsgBoxStyle.Exclamation, Title:="BELSARO Message")

                ConFil.Text = OleWrk.FullName
                SelAre.Text = "(" & RowCnt & ") Rows x (" & ColCnt & ") Columns"
                ' The defaults assume a new range. They are overwritten below when the selection
                ' already has a name.
                ConRng.Text = "BELSARO_" & GenDateTime.DateTimeKey(Nothing)
                ConRng.Tag = "NEW"
                StaRng.Text = "Range Will Be Created !!!"
                ConSav.Checked = True
                ConSav.Enabled = True

                '*** Check if named range exists
                Try
                    Dim rngNam As String = "BELSARO_" & GenDateTime.DateTimeKey(Nothing)

                    '*** Get rngNam from selection
                    Dim selRng As Object = OleExc.Selection
                    If selRng IsNot Nothing Then
                        ' An existing name sets the tag to "OLD" and turns saving off and disables
                        ' it, since nothing will be added to the workbook.
                        rngNam = GetRangeName(selRng, OleExc)
                    End If

                    Console.WriteLine("RngNam" & vbTab & rngNam)
                    If GenStrings.IsValid(rngNam) Then
                        ConRng.Text = rngNam
                        ConRng.Tag = "OLD"
                        StaRng.Text = "Existing Range Selected !!!"
                        ConSav.Checked = False
                        ConSav.Enabled = False
                    End If


                Catch ex As Exception
                End Try
            End If
            ' Excel is released here on every path after the workbook check; the early Return
            ' above releases it itself.
            GenMarshal.ReleaseObject(OleExc)

        End If

    End Sub

End Class
