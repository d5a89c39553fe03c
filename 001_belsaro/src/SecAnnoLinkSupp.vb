Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput

''' <summary>
''' Refreshes the annotation links made by SecAnnoLinkMake. A linked text, mtext or attribute
''' carries DSTP_XLIMPORT xdata: application, version, workbook, sheet, range name, file time. A
''' block reference whose attribute is linked carries only application and version; the link
''' itself sits on the attribute.
''' </summary>
Public Module SecAnnoLinkSupp

    Private Const LnkApp As String = "DSTP_XLIMPORT"

    ''' <summary>
    ''' Sets every linked text to the displayed text of its named cell. Links are grouped by
    ''' workbook so each is opened once; a workbook opened here is closed again unchanged, and an
    ''' Excel started here is ended. All texts change in one transaction.
    ''' </summary>
    Public Sub UpdateAll()

        Dim FltLst As New List(Of TypedValue)
        FltLst.Add(New TypedValue(1001, LnkApp))
        Dim SelRes As PromptSelectionResult = ActEdt.SelectAll(New SelectionFilter(FltLst.ToArray))
        If SelRes.Status <> PromptStatus.OK Then Exit Sub

        Using AcTrn As Transaction = ActDbs.TransactionManager.StartTransaction

            ' Workbook -> (text, range name); the workbook match ignores case, as Excel's does.
            Dim LnkDic As New Dictionary(Of String, List(Of KeyValuePair(Of ObjectId, String)))(StringComparer.OrdinalIgnoreCase)
            For Each SelOid As ObjectId In SelRes.Value.GetObjectIds
                Dim SelEnt As Entity = AcTrn.GetObject(SelOid, OpenMode.ForRead)
                If TypeOf SelEnt Is BlockReference Then
                    For Each AttOid As ObjectId In CType(SelEnt, BlockReference).AttributeCollection
                        LinkAdd(LnkDic, AcTrn.GetObject(AttOid, OpenMode.ForRead))
                    Next
                Else
                    LinkAdd(LnkDic, SelEnt)
                End If
            Next

            If LnkDic.Count > 0 Then
                Dim XlsApp As Object = Nothing
                Dim XlsNew As Boolean = False
                Try
                    XlsApp = GetActiveObject("Excel.Application")
                Catch ex As Exception
                    XlsApp = CreateNewObject("Excel.Application")
                    XlsNew = True
                End Try

                For Each LnkFil As KeyValuePair(Of String, List(Of KeyValuePair(Of ObjectId, String))) In LnkDic
                    If Not GenSystem.FileExists(LnkFil.Key) Then
                        EchoString(ActEdt, "DS> File [" & LnkFil.Key & "] Not Found !!!", True)
                        Continue For
                    End If
                    EchoString(ActEdt, "DS> Processing File (" & LnkFil.Key & ") ...", True)

                    ' Workbooks are 1-based; the match is on the full path, ignoring case.
                    Dim WrkIdx As Integer = -1
                    Dim XlsSks As Object = XlsApp.Workbooks
                    For SksIdx As Integer = 1 To XlsSks.Count
                        If CStr(XlsSks(SksIdx).FullName).ToUpper = LnkFil.Key.ToUpper Then WrkIdx = SksIdx
                    Next
                    ' Names resolve in the active workbook, so it is opened or activated first.
                    If WrkIdx = -1 Then
                        XlsApp.Workbooks.Open(LnkFil.Key)
                    Else
                        XlsApp.Workbooks(WrkIdx).Activate()
                    End If

                    For Each LnkItm As KeyValuePair(Of ObjectId, String) In LnkFil.Value
                        Try
                            Dim CelTxt As String = XlsApp.Names(LnkItm.Value).RefersToRange.Text
                            Dim TxtEnt As Entity = AcTrn.GetObject(LnkItm.Key, OpenMode.ForWrite)
                            ' An attribute is a DBText, so it takes the first branch.
                            If TypeOf TxtEnt Is DBText Then
                                CType(TxtEnt, DBText).TextString = CelTxt
                            ElseIf TypeOf TxtEnt Is MText Then
                                SupExtEntity.SetText(TxtEnt, CelTxt)
                            End If
                        Catch ex As Exception
                            EchoString(ActEdt, "DS> Range Name (" & LnkItm.Value & ") Not Found !!!", True)
                        End Try
                    Next

                    If WrkIdx = -1 Then XlsApp.ActiveWorkbook.Close(False)
                Next

                If XlsNew Then XlsApp.Quit()
                ReleaseObject(XlsApp)
                EchoString(ActEdt, "DS> BELSARO Annotation Update Complete.", True)
            End If

            AcTrn.Commit()
        End Using

    End Sub

    ''' <summary>
    ''' Adds the entity to its workbook's list when it holds a full link; the signature on a block
    ''' reference (application and version only) is passed over.
    ''' </summary>
    Private Sub LinkAdd(LnkDic As Dictionary(Of String, List(Of KeyValuePair(Of ObjectId, String))), LnkEnt As Entity)

        Dim TypLst() As Short = Nothing
        Dim ValLst() As Object = Nothing
        If XdataGet(LnkEnt, LnkApp, TypLst, ValLst) AndAlso ValLst.Length > 4 Then
            Dim XlsFil As String = CStr(ValLst(2))
            If Not LnkDic.ContainsKey(XlsFil) Then LnkDic.Add(XlsFil, New List(Of KeyValuePair(Of ObjectId, String)))
            LnkDic(XlsFil).Add(New KeyValuePair(Of ObjectId, String)(LnkEnt.ObjectId, CStr(ValLst(4))))
        End If

    End Sub

End Module
