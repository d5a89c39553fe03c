' Links drawing quantities to named cells in Excel workbooks. UpdateAll reads link records from
' xrecords stored under a named dictionary in the active drawing. Each record holds an expression,
' a workbook path, a cell name and an optional arithmetic factor. UpdateAll evaluates each
' expression with EvalExpression, formats the result as text, and writes it to the named cell,
' opening the workbook first when Excel does not already have it open. WrkCol and TmpRec are
' module-level state that each UpdateAll call rebuilds.
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput

Public Module SecPropLinkSupp

    ''' <summary>
    ''' One link record, filled from xrecord group codes 300 to 304 in UpdateAll. FacOpt chooses how
    ''' FacVal is applied to a floating-point result: 1 adds, 2 subtracts, 3 multiplies, 4 divides,
    ''' and any other value leaves the number unchanged.
    ''' </summary>
    Private Structure WrkData
        Dim ExpRul As String
        Dim XlsFil As String
        Dim XlsCel As String
        Dim FacOpt As Integer
        Dim FacVal As Single
    End Structure

    Private ObjKey, ObjTyp, ObjPrp As String

    Private TmpRul As String
    ''' <summary>
    ''' TmpRec is reused across xrecords without being reset, so a code missing from one xrecord
    ''' keeps the value read from the previous one. It is also the loop variable of the write loop
    ''' in UpdateAll.
    ''' </summary>
    Private TmpRec As WrkData
    Private WrkCol As New List(Of WrkData)

    ''' <summary>
    ''' Key of the entry in the drawing's named objects dictionary that holds one xrecord per link.
    ''' </summary>
    Private Const DicNam As String = "DSXLTOOL3EXP"

    ''' <summary>
    ''' SrcExp has the form SECTION(search).PROPERTY, e.g. "BLOCK(DOOR).COUNT". The property follows
    ''' the last dot, so the search may hold dots. The result is Nothing when no entity matches.
    ''' </summary>
    Public Function EvalExpression(SrcExp As String) As Object

        Dim Result As Object = Nothing

        ' Example: "LAYER(A.B).Length" splits into "LAYER(A", "B)" and "Length". Rejoining all but
        ' the last part gives "LAYER(A.B)". Input with no dot gives an empty section and treats
        ' the whole string as the property.
        Dim ObjRul() As String = SrcExp.Split(CType(".", Char))

        Dim ObjSec As String = String.Join(".", ObjRul, 0, ObjRul.Length - 1)
        Dim PrpNam As String = ObjRul(ObjRul.Length - 1)

        Dim ObjSrh As String = String.Empty

        Dim ObjStr, ObjEnd As Integer

        ' InStr is 1-based. For "BLOCK(DOOR)", ObjStr is 6 and ObjEnd is 11, so Mid takes 4
        ' characters from position 7 ("DOOR") and Left keeps "BLOCK". Without a parenthesis the
        ' search stays empty.
        If InStr(ObjSec, "(") <> 0 Then
            ObjStr = InStr(ObjSec, "(")
            ObjEnd = InStr(ObjSec, ")")
            ObjSrh = Mid(ObjSec, ObjStr + 1, ObjEnd - ObjStr - 1)
            ObjSec = Left(ObjSec, ObjStr - 1)
        End If

        Select Case ObjSec
            Case "BLOCK"
                Dim Filters As New List(Of TypedValue)
                ' DXF group 0 restricts the selection to block references and group 2 matches the
                ' block name against the search text, using selection-filter pattern rules.
                Filters.Add(New TypedValue(0, "INSERT"))
                Filters.Add(New TypedValue(2, ObjSrh))
                Dim FltDef As New SelectionFilter(Filters.ToArray())

                ' SelectAll scans the whole drawing without prompting. Any status other than OK,
                ' including finding nothing, leaves Result as Nothing instead of zero.
                Dim PrmRes As PromptSelectionResult = ActEdt.SelectAll(FltDef)
                If PrmRes.Status <> PromptStatus.OK Then Exit Select

                ' The count is an Integer, so UpdateAll writes it without applying the factor.
                Result = PrmRes.Value.GetObjectIds.Length
            Case "LAYER"
                Dim Filters As New List(Of TypedValue)
                ' Group 8 matches the layer name only, so entities of every type on the layer are
                ' summed.
                Filters.Add(New TypedValue(8, ObjSrh))
                Dim FltDef As New SelectionFilter(Filters.ToArray())

                Dim PrmRes As PromptSelectionResult = ActEdt.SelectAll(FltDef)
                If PrmRes.Status <> PromptStatus.OK Then Exit Select

                ' Each entity's property is read by late binding and summed. An entity that lacks
                ' the property or gives a non-numeric value is skipped silently. Example: lines
                ' with Length 2.5 and 4 plus a text give 6.5. The result is a Double even when
                ' nothing was summed.
                Dim CalVal As Double = 0D

                Dim acDb As Database = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
                    ' This transaction is never committed, and it only reads.
                    Using acTrans As Transaction = acDb.TransactionManager.StartTransaction()
                        Dim EntObj As Autodesk.AutoCAD.DatabaseServices.Entity
                        For Each SelID As ObjectId In PrmRes.Value.GetObjectIds
                            EntObj = acTrans.GetObject(SelID, OpenMode.ForRead)
                            Try
                                Dim PrpVal As Double = CType(CallByName(EntObj, PrpNam, CallType.Get), Double)
                                CalVal += PrpVal
                            Catch ex As Exception
                            End Try
                        Next
                    End Using

                Result = CalVal
            Case "SYSVAR"
                ' The search text is ignored, and the value's type depends on the system variable.
                Result = Autodesk.AutoCAD.ApplicationServices.Core.Application.GetSystemVariable(PrpNam)
            Case Else
                Dim Filters As New List(Of TypedValue)
                ' Any other section name is not checked itself. It selects every entity carrying
                ' xdata registered under DSAC_SRCKEY, then compares the search text exactly with
                ' the string at index 1 of that xdata.
                Filters.Add(New TypedValue(1001, "DSAC_SRCKEY"))
                Dim FltDef As New SelectionFilter(Filters.ToArray())

                Dim PrmRes As PromptSelectionResult = ActEdt.SelectAll(FltDef)
                If PrmRes.Status <> PromptStatus.OK Then Exit Select

                Dim CurBuf As Short() = Nothing
                Dim StrBuf As Object() = Nothing

                Using TrsCrr As Transaction = ActDbs.TransactionManager.StartTransaction()
                    For Each ObjID As ObjectId In PrmRes.Value.GetObjectIds
                        Dim EntObj As Autodesk.AutoCAD.DatabaseServices.Entity = ObjID.GetObject(OpenMode.ForRead)
                        Dim RetVal As Boolean = EntObj.XdataGet("DSAC_SRCKEY", CurBuf, StrBuf)
                        If RetVal Then
                            If StrBuf(1) = ObjSrh Then
                                Dim ObjDict As Dictionary(Of String, String) = EntObj.Properties
                                ' Upper-case property names map to keys of the entity's property
                                ' dictionary, and any other name leaves Result unchanged. The loop
                                ' does not stop at a match, so the last matching entity wins.
                                Select Case PrpNam
                                    Case "AREA"
                                        Result = ObjDict("Area")
                                    Case "LENGTH"
                                        Result = ObjDict("Length")
                                    Case "MEASUREMENT"
                                        Result = ObjDict("Measurement")
                                    Case "PERIMETER"
                                        Result = ObjDict("Perimeter")
                                    Case "TEXTSTRING"
                                        Result = ObjDict("TextString")
                                End Select
                            End If
                        End If
                    Next
                    TrsCrr.Commit()
                End Using
        End Select

        Return Result

    End Function

    Public Sub UpdateAll()
        ' Clearing first keeps links from an earlier run from being written again.
        WrkCol.Clear()
        Dim acDb As Database = Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.MdiActiveDocument.Database
            Using acTrans As Transaction = acDb.TransactionManager.StartTransaction()

                Using ActDbd As DBDictionary = acTrans.GetObject(acDb.NamedObjectsDictionaryId, OpenMode.ForRead)
                    If ActDbd.Contains(DicNam) Then
                        Using TmpDbd As DBDictionary = acTrans.GetObject(ActDbd.GetAt(DicNam), OpenMode.ForRead)
                            For Each TmpDen As DBDictionaryEntry In TmpDbd
                                ' Only codes 300 to 304 are mapped, and other codes are ignored.
                                ' Each xrecord adds exactly one record.
                                Using TmpXrc As Xrecord = acTrans.GetObject(TmpDbd.GetAt(TmpDen.Key), OpenMode.ForRead, False)
                                    For Each TypVal As TypedValue In TmpXrc.Data
                                        Select Case TypVal.TypeCode
                                            Case 300 : TmpRec.ExpRul = CStr(TypVal.Value)
                                            Case 301 : TmpRec.XlsFil = CStr(TypVal.Value)
                                            Case 302 : TmpRec.XlsCel = CStr(TypVal.Value)
                                            Case 303 : TmpRec.FacOpt = CInt(TypVal.Value)
                                            Case 304 : TmpRec.FacVal = CSng(TypVal.Value)
                                        End Select
                                    Next
                                    WrkCol.Add(TmpRec)
                                End Using
                            Next
                        End Using
                    End If
                End Using

            End Using

        ' With no links, Excel is never contacted.
        If WrkCol.Count <= 0 Then Exit Sub

        Dim XlsApp As Object = Nothing

        ' Attaches to a running Excel. If that throws, a new visible instance is started. The
        ' writes sit in Finally so they run on both paths.
        Try
            XlsApp = GetActiveObject("Excel.Application")
        Catch ex As Exception
            XlsApp = CreateNewObject("Excel.Application")
            XlsApp.Application.Visible = True
        Finally

            For Each TmpRec In WrkCol

                Dim SrcVal As String = ""
                Dim AccVal As Object = EvalExpression(TmpRec.ExpRul)

                ' Floating-point results get the factor and 15 decimals. For example, 6.5 with
                ' FacOpt 3 and FacVal 2 becomes "13.000000000000000". Integer counts use "0" and
                ' strings pass through. Nothing or any other type leaves SrcVal empty, so the cell
                ' receives an empty string.
                Select Case VarType(AccVal)
                    Case VariantType.Single, VariantType.Double
                        Select Case TmpRec.FacOpt
                            Case 1 : AccVal += CSng(TmpRec.FacVal)
                            Case 2 : AccVal -= CSng(TmpRec.FacVal)
                            Case 3 : AccVal *= CSng(TmpRec.FacVal)
                            Case 4 : AccVal /= CSng(TmpRec.FacVal)
                        End Select
                        SrcVal = Format(AccVal, "0.000000000000000")
                    Case VariantType.Integer, VariantType.Long
                        SrcVal = Format(AccVal, "0")
                    Case VariantType.String
                        SrcVal = CType(AccVal, String)
                End Select

                Dim WrkIdx As Integer = -1

                ' Workbooks are matched by full path, ignoring case, so XlsFil must be a full
                ' path. The collection is 1-based, and the last match wins.
                Dim XlsSks As Object = XlsApp.Workbooks
                For SksIdx As Integer = 1 To XlsSks.Count
                    If CStr(XlsSks(SksIdx).FullName).ToUpper = TmpRec.XlsFil.ToUpper Then WrkIdx = SksIdx
                Next

                If WrkIdx = -1 Then
                    ' Opening the workbook makes it active, so the name lookup below resolves in
                    ' it, just as it does after Activate.
                    XlsApp.Workbooks.Open(TmpRec.XlsFil)
                Else
                    XlsApp.Workbooks(WrkIdx).Activate()
                End If

                ' XlsCel is a defined name. The value is written through the active cell after
                ' selecting the range, so a single cell receives it.
                XlsApp.Names(TmpRec.XlsCel).RefersToRange.Select()
                XlsApp.ActiveCell.Value = SrcVal

            Next

        End Try

        ' The Excel reference is released only after every link has been written.
        ReleaseObject(XlsApp)

    End Sub

End Module
