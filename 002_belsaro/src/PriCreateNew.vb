Imports System.IO
Imports Autodesk.AutoCAD.Colors
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry

''' <summary>
''' This dialog links the current Excel selection to the drawing as an image block. Options are
''' restored at load and saved on close.
''' </summary>
Public Class PriCreateNew
    Private IsInit As Boolean = True

#Region "FORM CONTROLS"
    'A general routine to get the active Excel application
    Private Function GetActiveExcelObject() As Object

        'Declare the Excel application object
        Dim AppObj As Object = Nothing

        'Access the active Excel application
        Try
            AppObj = GenMarshal.GetActiveObject("Excel.Application")

        Catch ex As Exception
            MsgBox("Microsoft Excel does not appear to be running." & vbCrLf & "Launch Excel and open a spreadsheet file.  Then" &
                   vbCrLf & "return to CAD and choose the 'Check' button" & vbCrLf & "in the upper left corner of the dialog.",
                   MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "BELSARO Message")

            Return Nothing
        End Try

        'Return the result
        Return AppObj
    End Function
    'Build the workbook level address of a range, including the worksheet name
    Public Function WorkbookLevelAddress(rng As Object) As String
        Dim strSheetName As String

        Dim strAddress As String = ""
        Dim intCount As Integer = 0
        Dim rngArea As Object

        strSheetName = QuoteSheetName(rng.Parent.Name)

        For Each rngArea In rng.Areas
            If intCount > 0 Then strAddress &= "," Else strAddress &= "="
            ' Each area becomes "Sheet!address" after a single leading "=". A single area on Sheet1 gives
            ' "=Sheet1!$A$1:$C$5", which is the text compared with Name.RefersTo below.
            strAddress &= strSheetName & "!" & rngArea.Address

            intCount = intCount + 1
        Next

        Return strAddress
    End Function
    'Wrap a worksheet name in single quotes when Excel would do so in a reference
    Private Function QuoteSheetName(ByVal strName As String) As String
        Dim needQuote As Boolean = strName.Length = 0 OrElse Char.IsDigit(strName(0))
        For Each c As Char In strName
            If Not (Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse c = "."c) Then needQuote = True
        Next
        If needQuote Then Return "'" & strName.Replace("'", "''") & "'"
        Return strName
    End Function
    'Determines a range name if any
    Public Function GetRangeName(ByVal rng As Object, ByVal appObj As Object) As String
        ' Callers must pass a real range. An empty string return means no name was found.
        If rng Is Nothing Then Throw New ArgumentNullException("rng")

        'Declare a few variables
        Dim strAddress As String

        Dim wks As Object
        Dim wbk As Object
        wks = rng.Worksheet
        ' Names are searched in the active workbook, which is the one the selection came from.
        wbk = appObj.ActiveWorkbook

        strAddress = WorkbookLevelAddress(rng)

        'Here is an attempt to add support for Excel tables
        Dim TabObj As Object

        Dim strNam As String = ""
        Try
            ' A range inside an Excel table uses the table name and skips the defined-name search.
            ' Ranges outside a table can raise a COM error here, which is ignored.
            TabObj = rng.ListObject
            If TabObj IsNot Nothing Then
                Return TabObj.Name
            End If
        Catch
            'Range isn't in a table - ignore the exception
        End Try

        'First try to find the name at the workbook level
        For Each xName In wbk.Names
            Try
                '=============================================================================================
                'LEARNING NUGGET - Excel provides for a hidden names collection,
                '    probably intended for internal use, not accessible by the 
                '    normal user interface.  All Excel hidden names begin with
                '    the underscore "_" character so we can easily scrap them
                '    to avoid confusing the creation process.  At the present,
                '    these include:
                '        _FilterDatabase 
                '        _xlfn.IFERROR
                '=============================================================================================
                If xName.Name.StartsWith("_") Then Continue For
                ' Print_Area can point at the same cells as the selection. It must not be taken as
                ' the link name.
                If xName.Name.Contains("Print_Area") Then Continue For
                If xName.RefersTo = strAddress Then
                    strNam = xName.Name
                    If strNam.Contains("!") Then

                        ' Sheet-scoped names come back as "Sheet1!Parts". Only "Parts" is kept.
                        strNam = strNam.Substring(strNam.IndexOf("!") + 1)

                    End If
                    Exit For
                End If
            Catch ex As Exception

            End Try
        Next

        'If not at the workbook, then look for the name at the worksheet level
        If strNam = "" Then

            ' Worksheet-level names are searched only when no workbook-level name matched. The
            ' workbook scope therefore wins when both refer to the same cells.
            For Each xName In wks.Names
                Try
                    If xName.Name.StartsWith("_") Then Continue For
                    If xName.Name.Contains("Print_Area") Then Continue For
                    If xName.RefersTo = strAddress Then

                        strNam = xName.Name
                        If strNam.Contains("!") Then
                            strNam = strNam.Substring(strNam.IndexOf("!") + 1)
                        End If

                        Exit For
                    End If
                Catch ex As Exception
                End Try

            Next

        End If

        'Return value
        Return strNam
    End Function
    'If no named range exists, make one to reference the external data being linked
    Public Function GenerateAndAddRangeName(ByVal rng As Object)
        ' The name is unique per call, so two calls can produce different names.
        Dim strNam As String = "BELSARO_" & GenDateTime.DateTimeKey(Nothing)
        Dim xls As Object = Nothing

        'Try to get the Excel workbook from the range
        Try
            ' A range's Parent is its worksheet, and the worksheet's Parent is the workbook. The
            ' new name is added at workbook scope.
            xls = rng.Parent.Parent
        Catch
            'We can live with ignoring any error we get
        End Try

        'If we have an Excel workbook object
        If xls IsNot Nothing Then
            Try
                ' Errors are swallowed, so the name is returned even if Excel did not add it.
                xls.Names.Add(Name:=strNam, RefersTo:=rng)
            Catch
                'We can live with ignoring any error we get
            End Try
        End If

        'Return the new range name
        Return strNam
    End Function
    'Show or hide form controls based on the active Excel spreadsheet
    Private Sub DisplayStatus()
        'decalare an object variable to receive the Excel Application object
        Dim xls As Object

        'If Excel is running
        If Process.GetProcessesByName("EXCEL").Length > 0 Then
            'Set the dialog to the current selection in Excel
            'Point to Worksheet
            xls = Nothing

            'Get the current selection
            xls = GetActiveExcelObject()

            'If we have a selection
            If xls IsNot Nothing Then
                'If it is a range
                If TypeName(xls.Selection) = "Range" Then

                    'If the user erroneously selects a single cell (appears by accident sometimes)
                    If xls.Selection.Rows.Count = 1 And xls.Selection.Columns.Count = 1 Then

                        'Select the used range instead
                        xls.ActiveSheet.UsedRange.Select()

                        'Tell the command line what is happening
                        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Only One Cell Selected, Expanded To Used Range!", True)
                    End If

                Else
                    'If a user selects a picture instead of a range
                    If TypeName(xls.Selection) = "Picture" Or TypeName(xls.Selection) = "ShapeRange" Then
                        'Select the used range instead
                        xls.ActiveSheet.UsedRange.Select()

                        'Tell the command line what happened
                        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Image Selected, Reselected Used Range!", True)
                    End If
                End If

                'Now get the workbook, the the worksheet, and the stylesheet
                Dim wbk As Object = xls.ActiveWorkbook
                If wbk Is Nothing Then
                    GenMarshal.ReleaseObject(xls)
                    Return
                End If
                ' The first sheet is used unless it is not a worksheet and a second sheet exists.
                Dim wks As Object = wbk.Sheets(1)
                Dim stb As Object
                'If the first sheet is a chart and there is more than one sheet, use the next one instead
                If TypeName(wks) <> "Worksheet" And wbk.Sheets.Count > 1 Then
                    wks = wbk.Sheets(2)
                End If
                stb = wks.UsedRange

                Dim intRows As Integer = CInt(xls.Selection.Rows.Count)
                Dim inCols As Integer = CInt(xls.Selection.Columns.Count)

                'I don't like "\" characters, but liked even less reversing this test
                If Not CBool(IIf(xls.ActiveWorkbook.Path = "", False, True)) Then
                    ' An empty Path means the workbook has never been saved. FullName is then only
                    ' the workbook's name, without a folder.
                    MsgBox("Microsoft Excel Spreadsheet Not Saved !!!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "BELSARO Message")
                End If

                'Pass O/S irrelevant absolute path to dialog control
                ConFil.Text = wbk.FullName
                'This will prepare the default range information assuming that
                'the user does not select an existing range from the spreadsheet
                SelAre.Text = "(" & intRows & ") Rows x (" & inCols & ") Columns"

                ' This is only a preview. Accept_Click replaces ConRng.Text with the name it
                ' actually finds or creates, whose timestamp can differ from this one.
                ConRng.Text = "BELSARO_" & GenDateTime.DateTimeKey(Nothing)
                ' The Tag decides later whether Accept_Click writes RangeName and offers to save.
                ' "NEW" means a link is being created, and "OLD" means an existing name is reused.
                ConRng.Tag = "NEW"
                StaRng.Text = "Range Will Be Created !!!"

                'If the user starts the program with no links the default behavior
                'should be to create a link
                ConSav.Checked = True
                ' A new link changes the workbook, so saving is offered and checked by default.
                ConSav.Enabled = True

                'Now check the actual selection to see if the user is enhancing the default action
                Try
                    Dim SelNam As String = "BELSARO_" & GenDateTime.DateTimeKey(Nothing)

                    Dim rng As Object = xls.Selection

                    If rng IsNot Nothing Then
                        SelNam = GetRangeName(rng, xls)
                    End If

                    Console.WriteLine("RngNam" & vbTab & SelNam)

                    If IsValid(SelNam) Then
                        ConRng.Text = SelNam
                        ConRng.Tag = "OLD"
                        StaRng.Text = "Existing Range Selected !!!"
                        ' An existing range needs no workbook change, so there is nothing to save.
                        ConSav.Checked = False
                        ConSav.Enabled = False
                    End If
                Catch ex As Exception
                End Try

            End If

            ' The COM reference is released on every path, including when xls is Nothing.
            GenMarshal.ReleaseObject(xls)

        End If
    End Sub
#End Region

#Region "BUTTONS"
    Private Sub Accept_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Accept.Click
        Console.WriteLine()

        'Get an application object
        Dim xls As Object
        xls = GetActiveExcelObject()

        'Did we get our object?
        If xls IsNot Nothing Then
            Try
                If TypeName(xls.Selection) = "Range" Then
                    ' A single cell is widened to the used range before the name lookup. The link
                    ' then covers the used range rather than the one cell.
                    If xls.Selection.Rows.Count = 1 And xls.Selection.Columns.Count = 1 Then
                        xls.ActiveSheet.UsedRange.Select()

                        SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Only One Cell Selected, Expanded To Used Range!", True)
                    End If
                    'Make sure we did not pick up a chart name instead of a range name
                Else
                    MessageBox.Show(Me, "Invalid Selection!" & vbCrLf & "(Selection must be a range of cells)", "BELSARO",
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ' Setting xls to Nothing stops the rest of the routine. A COM failure below
                    ' does the same without showing a message.
                    GenMarshal.ReleaseObject(xls)
                    xls = Nothing
                End If
            Catch ex As Exception
                GenMarshal.ReleaseObject(xls)
                xls = Nothing
            End Try
        End If

        'Abort routine if error occurred
        If xls IsNot Nothing Then
            'Establish working variables
            Dim itmid As ObjectId = ObjectId.Null
            Dim strmsg As String = ""

            'Get the range and test it out
            Dim strRng As String = GetRangeName(xls.Selection, xls)
            ' No existing name covers the selection, so a workbook-level name is created for it.
            If strRng = "" Then
                strRng = GenerateAndAddRangeName(xls.Selection)
                ConRng.Tag = "NEW"
            Else
                ConRng.Tag = "OLD"
            End If
            Console.WriteLine("BELSARO" & vbTab & "strRng" & vbTab & Quote(strRng))
            'Store the RangeName for actions later in the routine
            ConRng.Text = strRng
            ' Excel is released before drawing. From here on, Excel is reached through
            ' ExcelComDriver.
            GenMarshal.ReleaseObject(xls)

            'Access the current AutoCAD drawing database and start a transaction
            Using trn As Transaction = ActDbs.TransactionManager.StartTransaction
                If trn Is Nothing Then
                    SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Error: Failed to start transaction!", True)
                End If
                'Establish the overall defaults
                StySet = SettingsRead(FindStyleByName(StyLst.Text, "XSF"))

                'Apply any layer overrides
                'Set up the layers
                LayerList(ActDbs(), False)
                'Additional code for this case that manages any overrides
                'for the Fill, Border, and Text layers
                For Each J As String In {"Fill", "Line", "Text"}
                    ' This builds keys such as "FillLayer", read together with "FillOvrCol" for
                    ' the colour override. An empty override leaves the layer colour as it is.
                    Dim strKey As String = J & "Layer"
                    'Does the variable exist
                    If IsValid(StySet(strKey)) Then
                        'does the layer exist
                        Dim idLR As ObjectId = LayerAdd(ActDbs(), StySet(strKey), -1)

                        'Are there color overrides
                        If Not StySet(J & "OvrCol").Length = 0 Then _
                            CType(idLR.GetObject(OpenMode.ForWrite), LayerTableRecord).Color = Color.FromColorIndex(ColorMethod.ByAci, CShort(StySet(J & "OvrCol")))
                    End If
                Next

                If StySet IsNot Nothing Then
                    AppSupport.DefaultsPut(StySet)
                End If

                'Convert scale to local numeric value
                Dim Sca As Double = ToDouble(SclFac.Text.Replace(",", "."))

                'Now get the image
                Using xlc As New ExcelComDriver(False)

                    'Change the cursor while we work
                    Me.Cursor = Cursors.WaitCursor

                    'Take a screen shot of the active sheet
                    'LEARNING NUGGET - The FileName property has been deprecated in favor of the RangeName
                    '   property.  it is equivalent to XLWRK2LAT in that it saves a range to an image file
                    '   given the scale, and it returns a path for the file.  Presumably you could use the
                    '   file to simply create a bitmap image.  In our case here we save the image and
                    '   draw it immediately to the target drawing passing the range name to keep track of
                    '   what is the current linked range.  Eventually you can also load the range name to
                    '   support rewriting the link as well.
                    Dim strFil As String = xlc.RangeToFile(CSng(Sca))
                    ' RangeToFile reports failure through the file not existing, so a missing file
                    ' means the range could not be imaged.
                    If File.Exists(strFil) Then

                        'Embed the image in the CAD drawing
                        Dim imgid As ObjectId = ObjectId.Null

                        'Check for a block definition and either create one or return an existing one
                        If Not BlockList(ActDbs, False, False).Contains(ConRng.Text) Then
                            ' The block definition is named after the range. Linking the same
                            ' range again reuses its definition, so DrawToBlock replaces the image
                            ' for every existing insert of it.
                            imgid = BlockAdd(ActDbs, ConRng.Text)
                        Else
                            imgid = BlockDictionary(ActDbs, False, False)(ConRng.Text)
                        End If

                        'If we have an object ID, draw the current contents of the screen shot to the block definition
                        If imgid <> ObjectId.Null AndAlso
                            DrawToBlock(strFil, imgid) Then

                            'At this point the new image is in the block definition

                            'Here we check for a newly created link
                            If ConRng.Tag = "NEW" Then

                                ' RangeName is written only for a link created in this session. An
                                ' existing named range is left untouched.
                                xlc.RangeName = ConRng.Text

                                'Save the worksheet if the user requests it
                                If ConSav.Checked Then
                                    xlc.SaveFile()
                                End If
                            End If

                            'Create the block reference and insert it
                            Dim inspt As New Point3d(ToDouble(HorPos.Text), ToDouble(VerPos.Text), 0)

                            Dim brf As BlockTableRecord = CType(imgid.GetObject(OpenMode.ForRead), BlockTableRecord)

                            'Add the reference
                            Dim blkref As BlockReference = SupExtBlockRec.AddInsert(ActSpc(), brf, inspt, 1, 0, Nothing)

                            'Put the reference on the insertion layer if the style names one
                            If AppSupport.HasValidKey(StySet, "InsLayer") Then
                                With blkref
                                    .LayerId = LayerAdd(ActDbs(), StySet("InsLayer"), -1)
                                End With
                            End If

                            ' ColorIndex 256 is ByLayer, so the insert takes its colour from the
                            ' layer set just above.
                            blkref.ColorIndex = 256

                            Dim tmpnam As String = ConFil.Text
                            ' The file date/time is required. Without it, no XData is written and
                            ' an error message is collected.
                            Dim datime As String = xlc.GetDateTime(tmpnam)
                            'Check for relative path option
                            If RelPth.Checked AndAlso Titled(ActEdt()) Then
                                ' The path is made relative to the drawing's own file. If no
                                ' relative path can be built, tmpnam keeps the absolute workbook
                                ' path.
                                Dim relpth As String = GenSystem.GetRelativePath(FullName(ActEdt()), tmpnam)
                                If IsValid(relpth) Then tmpnam = relpth

                            End If
                            If IsValid(datime) Then

                                'Define a constant number of XData values for this procedure
                                Dim dtyp(7) As Short
                                ' dtyp and xint are matched by index and must keep the same
                                ' length. XdataSet writes them to the block reference as
                                ' type/value pairs.
                                Dim xint(7) As String

                                'Set each value using the identifiers as requested
                                dtyp(0) = DxfCode.ExtendedDataRegAppName
                                ' Slot 0 must stay the registered application name, because XData
                                ' groups are keyed by it. Slots 1 to 7 must keep their order,
                                ' since each value is identified only by its position.
                                xint(0) = "ALVOVEX_BELSARO" 'This gets called by name from the Dropper routine
                                '
                                dtyp(1) = DxfCode.ExtendedDataAsciiString
                                xint(1) = "6.00"
                                '
                                dtyp(2) = DxfCode.ExtendedDataAsciiString
                                xint(2) = tmpnam 'This is the relative path if the option is pre-checked
                                '
                                dtyp(3) = DxfCode.ExtendedDataAsciiString
                                xint(3) = "0"
                                '
                                dtyp(4) = DxfCode.ExtendedDataAsciiString
                                xint(4) = strRng 'This is the range name we will be tracking
                                '
                                dtyp(5) = DxfCode.ExtendedDataAsciiString
                                xint(5) = datime
                                '
                                dtyp(6) = DxfCode.ExtendedDataAsciiString
                                xint(6) = StyLst.Text
                                '
                                dtyp(7) = DxfCode.ExtendedDataAsciiString
                                ' This stores the scale as text with six decimals, so 1.5 becomes
                                ' "1.500000". Format uses the current culture's decimal separator.
                                xint(7) = Format(Sca, "0.000000")
                                '
                                XdataSet(blkref, dtyp, xint)

                                'Return the object ID for any zoom action later
                                itmid = blkref.ObjectId
                            Else
                                strmsg &= "Error Obtaining File Date/Time" & vbCrLf
                            End If
                        Else
                            strmsg &= "Error drawing contents to block definition" & vbCrLf
                        End If

                        'Remove the image file
                        File.Delete(strFil)


                    Else
                        strmsg &= "Unable to process designated range !!!" & vbCrLf
                    End If

                    'Change cursor back to default
                    Me.Cursor = Cursors.Default
                End Using

                'Commit the transaction
                If trn IsNot Nothing Then trn.Commit()
            End Using

            ' itmid is set only after the XData is written. A failed or partial insert therefore
            ' skips the zoom and the save reminder.
            If itmid.IsValid Then
                'Zoom to display the image
                If ZomAre.Checked Then
                    ' The first transaction has already been committed. The block reference has to
                    ' be opened again in a new one before its extents can be read.
                    Using trn As Transaction = ActDbs.TransactionManager.StartTransaction
                        Dim blkref As BlockReference = CType(itmid.GetObject(OpenMode.ForRead), BlockReference)
                        ' The last argument is the margin passed to ZoomWindow around the image
                        ' extents.
                        ZoomWindow(ActEdt, blkref.GeometricExtents.MinPoint, blkref.GeometricExtents.MaxPoint, 0.05F)

                        trn.Commit()
                    End Using

                    Redraw(ActEdt(), Nothing, 1)

                End If

                'If the linked workbook contents were altered, but not saved yet, then remind the user
                If ConRng.Tag = "NEW" And Not ConSav.Checked Then
                    'Write a reminder to the user that the spread still needs to be saved
                    SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> A new link named " & strRng & " was created.", True)

                    SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> The linked spreadsheet should be saved before closing !!!", True)
                End If

            End If

            ' Excel may still hold focus after the COM calls, so the CAD window is brought back to
            ' the front.
            AppActivate(SupExtEditor.Caption(SupExtEditor.ActEdt))

            'Close the form if requested
            If ClsDia.Checked Then Close()

            'Display any error message
            If IsValid(strmsg) Then MsgBox(strmsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)

        End If

    End Sub
    Private Sub ChkMos_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ConChk.Click

        'Display any appropriate controls or labels
        DisplayStatus()
    End Sub
    ''' <summary>
    ''' The form is hidden so the point can be picked in the drawing, and it is shown again even if
    ''' the pick is cancelled.
    ''' </summary>
    Private Sub InsPik_Click(ByVal sender As Object, ByVal e As EventArgs) Handles InsPik.Click
        'Hide the form
        SupExtEditor.FormHide(SupExtEditor.ActEdt(), Me, False)

        'Set the prompt for the insertion point
        Dim Pic As New PromptPointOptions(vbCrLf & "DS> Pick Insertion Point (Upper Left Corner):")

        'Ask the user for the point
        Dim Rst As PromptPointResult = SupExtEditor.ActEdt.GetPoint(Pic)

        'If we have a valid result Then write the value to the form
        If Rst.Status = PromptStatus.OK Then
            ' Coordinates keep four decimals, so 12.5 becomes "12.5000".
            HorPos.Text = Format(Rst.Value.X, "0.0000")
            VerPos.Text = Format(Rst.Value.Y, "0.0000")
        End If

        'Show the form
        SupExtEditor.FormShow(SupExtEditor.ActEdt(), Me, False)
    End Sub
    Private Sub MainForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Options are saved on every close, including Esc and the Exit button.
        RegPutValue("BELSARO", "Create", "LstSty", StyLst.Text)
        RegPutValue("BELSARO", "Create", "ZomAre", ZomAre.Checked)
        RegPutValue("BELSARO", "Create", "RelPth", RelPth.Checked)
        RegPutValue("BELSARO", "Create", "SavFil", ConSav.Checked)
        RegPutValue("BELSARO", "Create", "ClsDia", ClsDia.Checked)

    End Sub
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        'Adjust the theme if the user changes it
        If SupExtEditor.DarkTheme(SupExtEditor.ActEdt) Then SetDark(Me, AppSupport.AppUseBlu)

        'Set the dialog caption
        Dim strCap As String = "BELSARO" & " " _
                         & My.Application.Info.Version.Major.ToString & "." _
                         & My.Application.Info.Version.Minor.ToString _
                         & " " & "Create New"

        Text = strCap

        ' This local list shadows the control of the same name, so Me.StyLst is needed to reach
        ' the ComboBox.
        Dim StyLst As List(Of String) = AppSupport.FindStylesAll("XSF")

        For Each J As String In StyLst
            Me.StyLst.Items.Add(Path.GetFileNameWithoutExtension(J))
        Next

        'Set style name if saved
        Dim stynam As String = RegGetValue("BELSARO", "Create", "LstSty", "")
        ' A saved style is used only if it is still installed. Otherwise the first entry is used,
        ' which is the first alphabetically because the list is sorted.
        If Not stynam = "" AndAlso Me.StyLst.Items.Contains(stynam) Then
            Me.StyLst.Text = stynam
        ElseIf Me.StyLst.Text = "" AndAlso Me.StyLst.Items.Count > 0 Then
            Me.StyLst.Text = (Me.StyLst.Items(0))
        End If

        ' The second argument is the default used when nothing has been saved yet.
        ZomAre.Checked = CBool(RegGetValue("BELSARO", "Create", "ZomAre", True))
        RelPth.Checked = CBool(RegGetValue("BELSARO", "Create", "RelPth", False))
        ConSav.Checked = CBool(RegGetValue("BELSARO", "Create", "SavFil", False))
        ClsDia.Checked = CBool(RegGetValue("BELSARO", "Create", "ClsDia", True))

        'Check for relative path option
        If Not Titled(ActEdt()) Then
            ' A relative path needs a saved drawing to be relative to. Untitled drawings therefore
            ' have the option disabled.
            RelPth.Enabled = False
        End If

        'Also, let the form preview keystrokes -- otherwise we miss the Esc key
        KeyPreview = True
        IsInit = False
    End Sub
    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        'Was the command cancelled
        If e.KeyCode = Keys.Escape Then Close() : Exit Sub
    End Sub
    Private Sub MainForm_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' The Excel check runs only after the dialog is on screen. Any message it raises therefore
        ' follows the dialog.
        DisplayStatus()
    End Sub
    Private Sub MainForm_VisibleChanged(sender As Object, e As EventArgs) Handles MyBase.VisibleChanged
        'If we changed the visibility to true, make sure the form is on a monitor
        If Visible Then

            Dim testPoint As New Drawing.Rectangle(Left, Top, Width, Height)

            Dim visable As Boolean = False

            For Each J As Screen In Screen.AllScreens
                ' The whole form must fit in one screen's working area. A form straddling two
                ' monitors counts as off-screen and is recentred.
                If J.WorkingArea.Contains(testPoint) Then
                    visable = True
                    Exit For
                End If
            Next

            'If the form does not display on a monitor, center it on the parent
            If Not visable Then CenterToParent()
        End If

    End Sub
    Private Sub ShoHlp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ShoHlp.Click
        SupExtEditor.ShowHelp(SupExtEditor.ActEdt(), "PriCreateNew")
    End Sub
    Private Sub StyLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles StyLst.SelectedIndexChanged
        Dim NewSty As Dictionary(Of String, String) =
            AppSupport.SettingsRead(AppSupport.FindStyleByName(StyLst.Text, "XSF"))

        ' "PntScale" takes precedence over "PntScl". A style with neither key leaves the current
        ' scale unchanged.
        If NewSty.ContainsKey("PntScale") Then
            SclFac.Text = NewSty("PntScale")
        ElseIf NewSty.ContainsKey("PntScl") Then
            SclFac.Text = NewSty("PntScl")
        End If

    End Sub
#End Region
End Class
