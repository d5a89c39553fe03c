' Manages a list of link records for a form, each naming a drawing quantity rule such as
' TYPE(KEY).PROP and an Excel file, cell name and numeric factor. The records are kept in the
' drawing as Xrecords under one named-object dictionary: they are read on load, edited in memory
' in WrkCol, and written back only on Accept. Picking an object type and property builds the rule
' text through ShowRule into TmpRul. Adding a record evaluates the rule, applies the factor and
' writes the result into the active Excel cell through late-bound COM calls. The selected list
' entry is copied into TmpRec while it is edited.
Imports System.Runtime.InteropServices
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Public Class SecPropLinkMgr
    ''' <summary>
    ''' Shared scratch record. It is a structure, so each assignment into or out of WrkCol copies
    ''' it, and a change to TmpRec alone never reaches the list.
    ''' </summary>
    Private TmpRec As WrkData = New WrkData()
    ''' <summary>
    ''' Set while a stored record is loaded into the controls, so that ObjTypes_SelectedIndexChanged
    ''' fills the property list without prompting the user for a key.
    ''' </summary>
    Private IsInit As Boolean = False
    ''' <summary>
    ''' In-memory list of records, one per Xrecord. Its order is the list box order and the order in
    ''' which the records are written.
    ''' </summary>
    Private WrkCol As List(Of WrkData) = New List(Of WrkData)
    ''' <summary>
    ''' Parts of the rule currently being built. ShowRule combines them into TmpRul, which Add and
    ''' Update then store.
    ''' </summary>
    Private ObjKey As String
    Private ObjTyp As String
    Private ObjPrp As String
    Private TmpRul As String
    'XRECORD Dictionary name
    Private Const DicNam As String = "DSXLTOOL3EXP"
    ''' <summary>
    ''' Only this path saves to the drawing; Cancel and Escape close the form without saving, so
    ''' list edits are lost.
    ''' </summary>
    Private Sub Accept_Click(sender As Object, e As EventArgs) Handles Accept.Click
        XRecordWrite()
        Me.Close()
    End Sub

    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub ChkSta_Click(sender As Object, e As EventArgs) Handles ChkSta.Click
        DisplayInfo()
    End Sub

    Private Sub ClearFields()
        RuleLabel.Text = "Rule:"
        'SrcFrm
        ObjTypes.Text = ""
        ObjProps.Text = ""
        'LnkFrm
        FileName.Text = ""
        CelNam.Text = ""
        'NumFrm
        FactorOption.Text = "(None)"
        FactorValue.Text = "0.00"
    End Sub

    ''' <summary>
    ''' Shows the active workbook, sheet and single selected cell. Any COM failure, such as Excel
    ''' not running, ends up in the one message in the Catch block.
    ''' </summary>
    Private Sub DisplayInfo()
        Dim ActXLS As Object
        Dim ActSheet As Object
        Dim ActSelect As Object

        Try
            ActXLS = GenMarshal.GetActiveObject("Excel.Application")
            ActSheet = ActXLS.ActiveSheet
            ActSelect = ActXLS.Selection
            ProcFile.Text = ActXLS.ActiveWorkbook.FullName

            ProcSheet.Text = ActXLS.ActiveWorkbook.ActiveSheet.Name

            ' A multi-cell selection is flagged with "." in the row and column boxes instead of a
            ' position.
            If (ActSelect.Rows.Count > 1) Or (ActSelect.Columns.Count > 1) Then
                CurRow.Text = "."
                CurCol.Text = "."
                MsgBox("Please select a single cell in Excel!", vbExclamation)
            Else
                ProcFile.Text = ActXLS.ActiveWorkbook.FullName
                ProcSheet.Text = ActXLS.ActiveWorkbook.ActiveSheet.Name
                CurRow.Text = ActSelect.Row
                CurCol.Text = ActSelect.Column
            End If

            If ActXLS.ActiveWorkbook.Saved = False Then
                ' A workbook that has never been saved has a FullName with no path separator. The
                ' warning is given only then, not for saved files that have unsaved edits.
                If InStr(ProcFile.Text, "\") = 0 AndAlso InStr(ProcFile.Text, "/") = 0 Then
                    MsgBox("Your Excel file does not appear to be saved.  Switch" _
                         & vbCrLf & "to Excel and save to a valid file/path/name.", vbExclamation)
                End If
            End If
            GenMarshal.ReleaseObject(ActXLS)
        Catch e As Exception
            MsgBox("Microsoft Excel does not appear to be ready.", vbExclamation, Me.Text)
        End Try

    End Sub

    ''' <summary>
    ''' Adds a record from the current fields and pushes the rule's evaluated value into the active
    ''' Excel cell. The record is added even if the Excel write fails, because that failure is
    ''' swallowed.
    ''' </summary>
    Private Sub ExpAdd_Click(sender As Object, e As EventArgs) Handles ExpAdd.Click
        Dim ActXLS As Object
        Dim ActCell As Object

        Dim ValStr As String

        Dim CelDef As String
        Dim ValObj As Object

        'Check for input path; if none, use the display path
        If FileName.Text = "" Then FileName.Text = ProcFile.Text

        'Create session cell name if none given
        If CelNam.Text = "" Then
            ' Reading .Name.Name throws when the active cell has no defined name. The Catch then
            ' creates a time-keyed name over the selection, and ignores a failure to add it.
            ActXLS = GenMarshal.GetActiveObject("Excel.Application")
            Try
                CelDef = ActXLS.ActiveCell.Name.Name
                CelNam.Text = CelDef
            Catch ex As Exception
                CelDef = "XLTOOL_" & GenDateTime.DateTimeKey(Nothing)
                CelNam.Text = CelDef
                Try
                    ActXLS.Names.Add(CelDef, ActXLS.Selection)
                Catch ex1 As Exception
                End Try
            End Try
            GenMarshal.ReleaseObject(ActXLS)
        End If


        TmpRec.ExpRul = TmpRul
        TmpRec.XlsFil = FileName.Text
        TmpRec.XlsCel = CelNam.Text
        TmpRec.FacOpt = FactorOption.SelectedIndex
        ' TryParse leaves FacVal at 0 when the text is not a number.
        Single.TryParse(FactorValue.Text, TmpRec.FacVal)

        ValStr = ""
        ' The result type chooses the formatting. Factors apply only to floating results, with the
        ' option index matching the FactorOption items added in Load: 1 Add, 2 Subtract, 3
        ' Multiply, 4 Divide. For example, a Double of 12.5 with option 3 and a value of 2 becomes
        ' 25, written as "25.000000000000000".
        ValObj = SecPropLinkSupp.EvalExpression(TmpRul)
        Select Case VarType(ValObj)
            Case VariantType.Single, VariantType.Double
                Select Case TmpRec.FacOpt
                    Case 1
                        ValObj = ValObj + TmpRec.FacVal
                    Case 2
                        ValObj = ValObj - TmpRec.FacVal
                    Case 3
                        ValObj = ValObj * TmpRec.FacVal
                    Case 4
                        ValObj = ValObj / TmpRec.FacVal
                End Select
                ValStr = Format(ValObj, "0.000000000000000")
            Case VariantType.Integer, VariantType.Long
                ValStr = Format(ValObj, "0")
            Case VariantType.String
                ValStr = ValObj
            Case Else
                ' A null result is written as "???" so the cell visibly shows that the rule gave
                ' no value.
                If (ValObj Is Nothing) Then
                    ValStr = "???"
                Else
                    ValStr = ValObj.ToString
                End If
        End Select
        Try
            ActXLS = GenMarshal.GetActiveObject("Excel.Application")
            ActXLS.ActiveCell.Value = ValStr
            ' After writing, the active cell moves one step in the chosen direction, so repeated
            ' adds fill a row or column. A move off the sheet edge throws and is ignored by the
            ' empty Catch.
            If (MoveDown.Checked = True) Then
                ActCell = ActXLS.Cells(ActXLS.ActiveCell.Row + 1, ActXLS.ActiveCell.Column)
                ActCell.Activate()
            ElseIf (MoveUp.Checked = True) Then
                ActCell = ActXLS.Cells(ActXLS.ActiveCell.Row - 1, ActXLS.ActiveCell.Column)
                ActCell.Activate()
            ElseIf (MoveRight.Checked = True) Then
                ActCell = ActXLS.Cells(ActXLS.ActiveCell.Row, ActXLS.ActiveCell.Column + 1)
                ActCell.Activate()
            ElseIf (MoveLeft.Checked = True) Then
                ActCell = ActXLS.Cells(ActXLS.ActiveCell.Row, ActXLS.ActiveCell.Column - 1)
                ActCell.Activate()
            End If
            CurRow.Text = ActXLS.ActiveCell.Row
            CurCol.Text = ActXLS.ActiveCell.Column
            GenMarshal.ReleaseObject(ActXLS)
        Catch ex As Exception
        End Try

        ' ClearFields runs before the add, but TmpRec already holds the field values, so the
        ' record added to the list is unaffected.
        ClearFields()
        WrkCol.Add(TmpRec)
        UpdateList()

    End Sub


    Private Sub ExpClr_Click(sender As Object, e As EventArgs) Handles ExpClr.Click
        ClearFields()
        ' Clearing the list changes only memory; the drawing dictionary is replaced only on
        ' Accept.
        If MsgBox("Clear Expression List Also?", MsgBoxStyle.YesNo, "Expression Clear") = MsgBoxResult.Yes Then
            WrkCol.Clear()
            UpdateList()
        End If
    End Sub

    Private Sub ExpDel_Click(sender As Object, e As EventArgs) Handles ExpDel.Click
        WrkCol.RemoveAt(ExpLst.SelectedIndex)
        UpdateList()
    End Sub

    ''' <summary>
    ''' Loads the selected record back into the controls by splitting its rule text. For example,
    ''' "LAYER(Walls).AREA" gives ObjTyp "LAYER(Walls)" and ObjPrp "AREA". The bracket positions 6
    ''' and 12 then give ObjKey = Mid(..., 7, 5) = "Walls" and ObjTyp "LAYER".
    ''' </summary>
    Private Sub ExpLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ExpLst.SelectedIndexChanged
        Dim Items() As String

        IsInit = True

        ExpDel.Enabled = True
        ExpUpd.Enabled = True
        TmpRec = WrkCol.Item(ExpLst.SelectedIndex)

        'Object rule
        Items = TmpRec.ExpRul.Split(".")
        ' Joining every part but the last keeps any dots inside the bracketed key, so only the
        ' final segment is taken as the property.
        ObjTyp = String.Join(".", Items, 0, Items.Length - 1)
        ObjPrp = Items(Items.Length - 1)
        ObjKey = ""
        If InStr(ObjTyp, "(") <> 0 Then
            Dim LftSid As Integer = InStr(ObjTyp, "(")
            Dim RgtSid As Integer = InStr(ObjTyp, ")")
            ObjKey = Mid(ObjTyp, LftSid + 1, RgtSid - LftSid - 1)
            ObjTyp = Mid(ObjTyp, 1, LftSid - 1)
        End If
        ' ShowRule runs before ObjTypes.Text is set, so TmpRul already matches the stored rule if
        ' the combo event fires during the load.
        ShowRule()
        ObjTypes.Text = ObjTyp
        ObjProps.Text = ObjPrp

        'LnkFrm
        FileName.Text = TmpRec.XlsFil
        CelNam.Text = TmpRec.XlsCel
        'NumFrm
        FactorOption.SelectedIndex = TmpRec.FacOpt
        FactorValue.Text = Format(TmpRec.FacVal, "0.0000")
        IsInit = False

    End Sub

    Private Sub ExpSrt_Click(sender As Object, e As EventArgs) Handles ExpSrt.Click
        ' String.Compare here is culture-aware and case-sensitive; only the rule text decides the
        ' order.
        WrkCol.Sort(Function(x, y) String.Compare(x.ExpRul, y.ExpRul))
        UpdateList()
    End Sub

    ''' <summary>
    ''' Overwrites the selected record with the current rule and fields. Because TmpRec is a copy,
    ''' it has to be stored back into WrkCol.
    ''' </summary>
    Private Sub ExpUpd_Click(sender As Object, e As EventArgs) Handles ExpUpd.Click
        TmpRec = WrkCol.Item(ExpLst.SelectedIndex)
        TmpRec.ExpRul = TmpRul
        'LnkLyo
        TmpRec.XlsFil = FileName.Text
        TmpRec.XlsCel = CelNam.Text
        'NumFrm
        TmpRec.FacOpt = FactorOption.SelectedIndex
        Single.TryParse(FactorValue.Text, TmpRec.FacVal)
        WrkCol.Item(ExpLst.SelectedIndex) = TmpRec
        UpdateList()
    End Sub

    Private Sub Help_Click(sender As Object, e As EventArgs) Handles Help.Click
        SupExtEditor.ShowHelp(ActEdt(), "SecExpressions")
    End Sub

    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' ActEdt, ActDbs and the other unqualified helpers are assumed to come from modules
        ' outside this class.
        If SupExtEditor.DarkTheme(ActEdt) = True Then
            GenForms.SetDark(Me, AppSupport.AppUseBlu)
        End If

        ClearFields()

        'ObjTyp
        ObjTypes.Items.Clear()
        ObjTypes.Items.Add("BLOCK")
        ObjTypes.Items.Add("DIMENSION")
        ObjTypes.Items.Add("LAYER")
        ObjTypes.Items.Add("LINE")
        ObjTypes.Items.Add("LWPOLYLINE")
        ObjTypes.Items.Add("MTEXT")
        ObjTypes.Items.Add("REGION")
        ObjTypes.Items.Add("SYSVAR")
        ObjTypes.Items.Add("TEXT")
        FactorOption.Items.Add("(None)")
        FactorOption.Items.Add("Add")
        FactorOption.Items.Add("Subtract")
        FactorOption.Items.Add("Multiply")
        FactorOption.Items.Add("Divide")
        FactorOption.SelectedIndex = 0

        ' Excel state is shown first, then the stored records are read and listed. KeyPreview lets
        ' the form see Escape before its child controls do.
        DisplayInfo()
        XRecordRead()
        UpdateList()
        Me.KeyPreview = True
    End Sub

    Private Sub MainForm_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            ' Check if our form is within the screen bounds. If not, center it on the parent form.
            Dim FrmShw As Boolean
            FrmShw = False
            For Each ScrEnu In Screen.AllScreens
                ' The whole form rectangle must fit inside one screen's working area. A form that
                ' straddles two monitors or lies off-screen is re-centred on its parent.
                If ScrEnu.WorkingArea.Contains(New Rectangle(Me.Left, Me.Top, Me.Width, Me.Height)) Then
                    FrmShw = True
                    Exit For
                End If
            Next

            If Not FrmShw Then
                Me.CenterToParent()
            End If
        End If
    End Sub

    Private Sub ObjProps_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ObjProps.SelectedIndexChanged
        ObjPrp = ObjProps.Text
        ShowRule()
    End Sub

    ''' <summary>
    ''' Fills the property choices for the chosen type. Unless a record is being loaded, it also
    ''' asks for the key that names the specific block, layer or entity.
    ''' </summary>
    Private Sub ObjTypes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ObjTypes.SelectedIndexChanged
        ObjProps.Items.Clear()
        Select Case ObjTypes.Text
            Case "BLOCK"
                ObjProps.Items.Add("COUNT")
            Case "DIMENSION"
                ObjProps.Items.Add("MEASUREMENT")
            Case "LAYER"
                Dim aryMeas() As String = {"AREA", "LENGTH"}
                ObjProps.Items.AddRange(aryMeas)
            Case "LINE"
                Dim aryMeas() As String = {"LENGTH"}
                ObjProps.Items.AddRange(aryMeas)
            Case "LWPOLYLINE"
                Dim aryMeas() As String = {"AREA", "LENGTH"}
                ObjProps.Items.AddRange(aryMeas)
            Case "MTEXT", "TEXT"
                ObjProps.Items.Add("TEXTSTRING")
            Case "REGION"
                Dim aryMeas() As String = {"AREA", "PERIMETER"}
                ObjProps.Items.AddRange(aryMeas)
            Case "SYSVAR"
                Dim aryMeas() As String = {"DWGNAME", "DWGPREFIX"}
                ObjProps.Items.AddRange(aryMeas)
        End Select

        If Not IsInit Then
            'Enumerate accessible key values
            ObjProps.Text = ""

            ObjTyp = ObjTypes.Text
            ObjKey = ""
            ObjPrp = ""
            Select Case ObjTypes.Text
                Case "BLOCK"
                    ' BLOCK and LAYER keys come from a pick list of names. A cancelled pick, which
                    ' returns an empty string, clears the type.
                    Using myTrn As Transaction = ActDbs.TransactionManager.StartTransaction()
                        Dim cldBlocks As List(Of String) = New List(Of String)
                        cldBlocks.AddRange(BlockList(ActDbs(), False, False).ToArray)
                        If cldBlocks.Count > 0 Then
                            Dim sltBlock As String = SelectItem("Select Block", cldBlocks, False)
                            If sltBlock.Length > 0 Then
                                ObjKey = sltBlock
                            Else
                                ObjTypes.Text = ""
                            End If
                        End If
                        ShowRule()
                        myTrn.Commit()
                    End Using
                Case "LAYER"
                    Using myTrn As Transaction = ActDbs.TransactionManager.StartTransaction()
                        Dim cldLayers As List(Of String) = New List(Of String)
                        cldLayers.AddRange(LayerList(ActDbs(), False).ToArray)
                        If cldLayers.Count > 0 Then
                            Dim sltLayer As String = SelectItem("Select Layer", cldLayers, False)
                            If sltLayer.Length > 0 Then
                                ObjKey = sltLayer
                            Else
                                ObjTypes.Text = ""
                            End If
                        End If
                        ShowRule()
                        myTrn.Commit()
                    End Using
                ' System variables need no key, so their rule stays TYPE.PROP.
                Case "SYSVAR"
                Case Else
                    ' For other types the form is hidden while the user picks an entity in the
                    ' drawing, and shown again afterwards whether or not the pick succeeded.
                    FormHide(ActEdt(), Me, False)
                    Dim selOpts As PromptEntityOptions = New PromptEntityOptions(vbCrLf & "DS> Select Object:")
                    Dim selObjs As PromptEntityResult = ActEdt.GetEntity(selOpts)
                    If selObjs.Status() = PromptStatus.OK Then
                        Using myTrn As Transaction = ActDbs.TransactionManager.StartTransaction()
                            ' The entity is opened for write because it may receive a new key tag.
                            Dim tldEnt As Entity = selObjs.ObjectId.GetObject(OpenMode.ForWrite)
                            Dim tvTypes() As Short = Nothing
                            Dim tvValues() As Object = Nothing
                            ' The key is stored as xdata: group 1001 holds the registered
                            ' application name and group 1000 holds the key string. An entity
                            ' tagged earlier reuses its key, so the rules that name it stay valid.
                            If XdataGet(tldEnt, "DSAC_SRCKEY", tvTypes, tvValues) Then
                                ObjKey = tvValues(1)
                            Else
                                ObjKey = GenDateTime.DateTimeKey(Nothing)
                                Dim tvSetTyp(1) As Short
                                Dim tvSetVal(1) As String
                                tvSetTyp(0) = 1001
                                tvSetVal(0) = "DSAC_SRCKEY"
                                tvSetTyp(1) = 1000
                                tvSetVal(1) = ObjKey
                                XdataSet(tldEnt, tvSetTyp, tvSetVal)
                            End If
                            ShowRule()
                            myTrn.Commit()
                        End Using
                    Else
                        ObjTypes.Text = ""
                    End If
                    FormShow(ActEdt(), Me, False)
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Builds the rule text as TYPE.PROP when there is no key, or as TYPE(KEY).PROP otherwise, and
    ''' shows it on the label.
    ''' </summary>
    Private Sub ShowRule()
        If ObjKey = "" Then
            TmpRul = ObjTyp & "." & ObjPrp
        Else
            TmpRul = ObjTyp & "(" & ObjKey & ")." & ObjPrp
        End If
        RuleLabel.Text = "Rule: " & TmpRul
    End Sub

    ''' <summary>
    ''' Rebuilds the list box from WrkCol. The delete and update buttons stay disabled until an
    ''' entry is selected again, because the list no longer has a selection.
    ''' </summary>
    Private Sub UpdateList()
        ExpLst.Items.Clear()
        For Each TmpRec In WrkCol
            ExpLst.Items.Add(TmpRec.ExpRul)
        Next
        ExpDel.Enabled = False
        ExpUpd.Enabled = False
    End Sub

    ''' <summary>
    ''' Replaces WrkCol with the records stored in the drawing. Group codes 300 to 304 map to the
    ''' record fields in the same order that XRecordWrite uses.
    ''' </summary>
    Private Sub XRecordRead()
        WrkCol.Clear()
        Dim datAct As Database = Application.DocumentManager.MdiActiveDocument.Database
            Using tscAct As Transaction = datAct.TransactionManager.StartTransaction
                Using dctNod As DBDictionary = tscAct.GetObject(datAct.NamedObjectsDictionaryId, OpenMode.ForRead)
                    If dctNod.Contains(SecPropLinkMgr.DicNam) Then
                        Using DidXrd As DBDictionary = tscAct.GetObject(dctNod.GetAt(SecPropLinkMgr.DicNam), OpenMode.ForRead)
                            For Each DicChl As DBDictionaryEntry In DidXrd
                                'Chain sub-key values into XREC dictionary
                                Using dtaXrc As Xrecord = tscAct.GetObject(DidXrd.GetAt(DicChl.Key), OpenMode.ForRead, False)
                                    'Set record values
                                    For Each TypVal As TypedValue In dtaXrc.Data
                                        Select Case TypVal.TypeCode
                                            Case 300
                                                ' Codes 303 and 304 were written as strings, and
                                                ' they are turned back into Integer and Single by
                                                ' implicit conversion on assignment.
                                                TmpRec.ExpRul = TypVal.Value
                                            Case 301
                                                TmpRec.XlsFil = TypVal.Value
                                            Case 302
                                                TmpRec.XlsCel = TypVal.Value
                                            Case 303
                                                TmpRec.FacOpt = TypVal.Value
                                            Case 304
                                                TmpRec.FacVal = TypVal.Value
                                        End Select
                                    Next
                                    ' Adding the structure stores a copy, so reusing TmpRec for
                                    ' the next Xrecord does not change this entry.
                                    WrkCol.Add(TmpRec)
                                End Using
                            Next
                        End Using
                    End If
                End Using
            End Using
    End Sub

    ''' <summary>
    ''' Replaces the whole stored dictionary with the current list. When the list is empty, the
    ''' dictionary is only removed, leaving nothing stored.
    ''' </summary>
    Private Sub XRecordWrite()
        'Write to the AutoCAD database
        Dim datAct As Database = Application.DocumentManager.MdiActiveDocument.Database
            Using tscAct As Transaction = datAct.TransactionManager.StartTransaction
                'Update the main dictionary
                Using dctNod As DBDictionary = tscAct.GetObject(datAct.NamedObjectsDictionaryId, OpenMode.ForWrite)
                    'Remove any existing dictionary
                    If dctNod.Contains(SecPropLinkMgr.DicNam) Then
                        dctNod.Remove(SecPropLinkMgr.DicNam)
                    End If
                    'Add a new dictionary
                    If WrkCol.Count > 0 Then
                        Using DidXrd As New DBDictionary
                            Dim cldSubKey As Integer = 0
                            ' The new dictionary is attached to the named-object dictionary and
                            ' registered with the transaction before any children are added.
                            dctNod.SetAt(SecPropLinkMgr.DicNam, DidXrd)
                            tscAct.AddNewlyCreatedDBObject(DidXrd, True)
                            For Each TmpRec In WrkCol
                                Using tvlAct As New ResultBuffer
                                    'Chain sub-key values into XREC dictionary
                                    Dim dtaXrc As New Xrecord
                                    tvlAct.Add(New TypedValue(300, TmpRec.ExpRul))
                                    tvlAct.Add(New TypedValue(301, TmpRec.XlsFil))
                                    tvlAct.Add(New TypedValue(302, TmpRec.XlsCel))
                                    tvlAct.Add(New TypedValue(303, TmpRec.FacOpt.ToString))
                                    tvlAct.Add(New TypedValue(304, TmpRec.FacVal.ToString))
                                    'Set record values
                                    dtaXrc.Data = tvlAct
                                    ' Keys are zero-padded counters such as "00000" and "00001",
                                    ' so text order matches list order for up to 100000 records.
                                    DidXrd.SetAt(Format(cldSubKey, "00000"), dtaXrc)
                                    tscAct.AddNewlyCreatedDBObject(dtaXrc, True)
                                End Using
                                cldSubKey += 1
                            Next
                        End Using
                    End If
                End Using
                ' Nothing is saved, including the removal of the old dictionary, unless this
                ' commit runs.
                tscAct.Commit()
            End Using
    End Sub

    ''' <summary>
    ''' One link: rule text, Excel file, cell name, factor option index (0 to 4) and factor value.
    ''' </summary>
    Private Structure WrkData
        Dim ExpRul As String
        Dim XlsFil As String
        Dim XlsCel As String
        Dim FacOpt As Integer
        Dim FacVal As Single
    End Structure
End Class
