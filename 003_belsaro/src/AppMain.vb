Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.ApplicationServices.Core
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.Runtime
Imports System.IO

Public Class AppCommands

    <CommandMethod("TESTXL")> _
    Public Shared Sub TESTXL()
        Call EchoString(ActEdt, "DS> Alive in the CoreConsole !!!", True)
    End Sub

End Class

Public Class AppStartup
    Implements IExtensionApplication

    Public Sub Initialize() Implements IExtensionApplication.Initialize
        Call EchoString(ActEdt, vbCrLf & "DS> AlreMex BELSARO " & My.Application.Info.Version.Major & "." & _
            My.Application.Info.Version.Minor & " (" & BitDepth(ActEdt).ToString & "bit) Loaded.", True)
        ' The log path is the drawing path with a .tmp extension, e.g. C:\Jobs\Plan.dwg gives
        ' C:\Jobs\Plan.tmp. Every File.WriteAllText below replaces the whole file, so it holds
        ' only the latest message.
        Dim DbsCtl As String = Path.ChangeExtension(CStr(Application.GetSystemVariable("DWGPREFIX") & _
                    Application.GetSystemVariable("DWGNAME")), ".tmp")
        ' File.Delete does not throw when the file is absent, so a first load with no earlier log
        ' still proceeds.
        File.Delete(DbsCtl)
        If Application.DocumentManager.MdiActiveDocument.Database IsNot Nothing Then
            '   DS> Test for Iserts with BELSARO Links
            Dim PrcVal As New List(Of TypedValue)
            PrcVal.Add(New TypedValue(DxfCode.Start, "INSERT"))
            ' Only block references carrying xdata registered under DSTP_BELSARO are selected.
            PrcVal.Add(New TypedValue(DxfCode.ExtendedDataRegAppName, "DSTP_BELSARO"))
            Dim PrcFlt As New SelectionFilter(PrcVal.ToArray)
            Dim PrcSet As PromptSelectionResult = ActEdt.SelectAll(PrcFlt)
            ' SelectAll leaves Value as Nothing when nothing matches, so Value is tested before
            ' reading its ids.
            If PrcSet.Value IsNot Nothing AndAlso PrcSet.Value.GetObjectIds.Length > 0 Then
                '   DS> If Inserts with Valid BELSARO Links Exist
                AppPrcLst.Clear()
                ' Both arrays hold eight entries, indexes 0 to 7, and are reused for every insert
                ' read below.
                Dim XdtNms(7) As Short : Dim XdtVal(7) As Object
                Dim AllInss As New List(Of ObjectId)(PrcSet.Value.GetObjectIds)
                Dim DelTim As Long = CType(RegGetValue("BELSARO", "Defaults", "DelTim", 0), Long)
                '   DS> Regisrty Enter Value = Minutes for Link File Age Test
                '        Default Setting = 0 - Process All Links
                Using Trn As Transaction = ActDbs.TransactionManager.StartTransaction
                    '   DS> Compute Processing List Network
                    For Each Ent As ObjectId In AllInss
                        Dim EntIns As BlockReference = CType(Ent.GetObject(OpenMode.ForWrite), BlockReference)
                        If XdataGet(EntIns, "DSTP_BELSARO", XdtNms, XdtVal) Then
                            Dim LnkDat As LinkDataType = LinkDataEval(XdtVal)
                            ' Only links whose option is "0" are considered for updating.
                            If LnkDat.LnkOpt = "0" Then
                                If FileExists(LnkDat.FilAct) Then
                                    ' A value of -1 skips the age test and queues every link whose
                                    ' file exists.
                                    If DelTim = -1 Then
                                        AppPrcLst.Add(Ent)
                                    Else
                                        Try
                                            Dim FilTim As DateTime = FileTime(LnkDat.FilAct)
                                            ' DateDiff "n" counts whole minutes from the stored
                                            ' date to the file time. With stored 10:00, file 10:05
                                            ' and DelTim 0, 5 > 0 queues the link; with DelTim 5
                                            ' it is skipped, since the difference must be greater.
                                            If DateDiff("n", LnkDat.OrgDat, FilTim) > DelTim Then
                                                AppPrcLst.Add(Ent)
                                            Else
                                                File.WriteAllText(DbsCtl, "DS> Link [" & LnkDat.LnkNam & "] Appears Unchanged, Skipped.")
                                            End If
                                        Catch ex As Autodesk.AutoCAD.Runtime.Exception
                                            File.WriteAllText(DbsCtl, "DS> *** System Settings Date Format (MM/DD -vs- DD/MM) Error ***")
                                        End Try
                                    End If
                                Else
                                    File.WriteAllText(DbsCtl, "DS> File [" & XdtVal(2) & "] Not Found !!!")
                                End If
                            End If
                        End If
                    Next
                    Trn.Commit()
                End Using
                If AppPrcLst.Count > 0 Then
                    '   DS> Processing List not Empty
                    Dim StrDat As DateTime = Now
                    ' Keys are the paths as stored, which FileOpen is given, so each workbook is
                    ' opened once and the key still names it where file names are case-sensitive.
                    Dim FilLst As New SortedDictionary(Of String, List(Of LinkDataType))
                    Using Trn As Transaction = ActDbs.TransactionManager.StartTransaction
                        '   DS> Build List / Hierarchy of Links, Files and Ranges to be Processed
                        For Each Ent As ObjectId In AppPrcLst
                            Dim EntIns As BlockReference = CType(Ent.GetObject(OpenMode.ForRead), BlockReference)
                            If XdataGet(EntIns, "DSTP_BELSARO", XdtNms, XdtVal) Then
                                '   DS> Get Extended Data for Current Insert
                                Dim LnkDat As LinkDataType = LinkDataEval(XdtVal)
                                ' The file is checked again; a link whose file has gone since the
                                ' first pass is dropped.
                                If FileExists(LnkDat.FilAct) Then
                                    ' The insert id is kept with its link data so the block can be
                                    ' reopened while looping by workbook.
                                    LnkDat.InsOid = Ent
                                    If Not FilLst.ContainsKey(LnkDat.FilAct) Then
                                        '   DS> If File is New Add Key / Empty Range List 
                                        Dim RngLst As New List(Of LinkDataType)(New LinkDataType() {LnkDat})
                                        FilLst.Add(LnkDat.FilAct, RngLst)
                                    Else
                                        '   DS> If File's Actual Key Found ... Add
                                        FilLst.Item(LnkDat.FilAct).Add(LnkDat)
                                    End If
                                End If
                            End If
                        Next
                        ' True marks a failed range; it is reset before each range's export.
                        Dim MylFlg As Boolean = True
                        Using Xls As New ExcelComDriver(True)
                            '   DS> Process Document Hierarchy (ListView e/p Node)
                            If Xls.Connected Then
                                '   Excel Driver Connected
                                For Each FilKvp As KeyValuePair(Of String, List(Of LinkDataType)) In FilLst
                                    If Xls.FileOpen(FilKvp.Key) Then
                                        '   DS> EXCEL.EXE Starts and File is Open
                                        File.WriteAllText(DbsCtl, "DS> Processing File (" & FilKvp.Key & ") ...")
                                        For Each Rng As LinkDataType In FilKvp.Value
                                            '   DS> Loop Range List belonging to Current File
                                            If IsValid(FindStyleByName(Rng.StyNam, "XSF")) Then
                                                '   DS> Settings File Named (StyNam) Exists ... read it
                                                StySet = SettingsRead(FindStyleByName(Rng.StyNam, "XSF"))
                                            Else
                                                File.WriteAllText(DbsCtl, "DS> Style File [" & Rng.StyNam & "] Not Found, Using Previous Settings.")
                                            End If
                                            ' A range name not found in the workbook is skipped
                                            ' without a log entry.
                                            If Xls.ShowRange(Rng.LnkNam) Then
                                                '   DS> Range Found in Workbook and Selected
                                                Dim RngIns As BlockReference = CType(Rng.InsOid.GetObject(OpenMode.ForWrite), BlockReference)
                                                Dim RngBlk As BlockTableRecord
                                                Dim ImgDefs As List(Of ObjectId) : Dim FilDxf As String
                                                RngBlk = CType(RngIns.BlockTableRecord.GetObject(OpenMode.ForWrite), BlockTableRecord)
                                                ImgDefs = New List(Of ObjectId)
                                                ' Image definitions used in the block are unloaded
                                                ' before the redraw and listed once each, so each is
                                                ' reloaded or erased only once afterward.
                                                If HasImages(ActEdt) Then
                                                    '   DS> If RasterImges Exist in Current AutoCAD Drawing
                                                    For Each RmgId As ObjectId In RngBlk
                                                        '   DS> Loop  Range Insert Symbol Block For ImageDefs
                                                        Dim RstEnt As Entity = CType(RmgId.GetObject(OpenMode.ForRead), Entity)
                                                        If TypeOf RstEnt Is RasterImage Then
                                                            '   DS> Entity is RasterImage
                                                            Dim RstImg As RasterImage = CType(RstEnt, RasterImage)
                                                            Dim RstDef As RasterImageDef = _
                                                                CType(RstImg.ImageDefId.GetObject(OpenMode.ForWrite), RasterImageDef)
                                                            If Not ImgDefs.Contains(RstImg.ImageDefId) Then
                                                                '   DS> RasterImageDef not Added to List, Add it
                                                                ImgDefs.Add(RstImg.ImageDefId)
                                                            End If
                                                            '   DS> Unload (Not Erase) Range Insert Symbol Rasters
                                                            RstDef.Unload(True)
                                                        End If
                                                    Next
                                                End If
                                                MylFlg = True
                                                FilDxf = Xls.RangeToFile(CSng(Rng.SclFac))
                                                '   DS> Export Range to Text File
                                                If IsValid(FilDxf) AndAlso DrawToBlock(FilDxf, RngBlk.ObjectId) Then
                                                    '   DS> Valis DXF File and Draw To Block Complete - Continue Processing
                                                    MylFlg = False
                                                End If
                                                ' On failure the images stay unloaded and the stored
                                                ' file time is left as it was.
                                                If Not MylFlg Then
                                                    '   DS> CAD Import Without Error
                                                    If ImgDefs.Count > 0 Then
                                                        '   DS> At Least One RasterImageDef to be Reloaded / Erased
                                                        For Each RmgId As ObjectId In ImgDefs
                                                            Dim RstRef As RasterImageDef = CType(RmgId.GetObject(OpenMode.ForWrite), RasterImageDef)
                                                            Dim RstDfx As RasterImageDef = RstRef
                                                            Dim RefExs As Boolean = False
                                                            ' After the redraw, a definition that still has
                                                            ' references is reloaded; one with none is erased.
                                                            If RstDfx.GetEntityCount(RefExs) > 0 Then
                                                                '   DS> RasterImageDefs has Reference(s), Reload it
                                                                RstRef.Load()
                                                            Else
                                                                '   DS> No References, Erase It
                                                                RstRef.Erase()
                                                            End If
                                                        Next
                                                    End If
                                                    ' The xdata is read again because XdtVal still holds
                                                    ' values from the last insert read in the
                                                    ' list-building loop.
                                                    If XdataGet(RngIns, "DSTP_BELSARO", XdtNms, XdtVal) Then
                                                        '   DS> Link File Date Time is Extdata(5), FilTim is Redundat, Updated in BAL
                                                        XdtNms(5) = 1000 : XdtVal(5) = FileTime(Rng.FilAct)
                                                        '   DS> Entity Must be Passed as General 'BAG' to Get Reference Correctly
                                                        XdataSet(RngIns, XdtNms, XdtVal)
                                                    End If
                                                    File.WriteAllText(DbsCtl, "DS> Processing Range (" & Rng.LnkNam & ") ... Done.")
                                                Else
                                                    File.WriteAllText(DbsCtl, "DS> Processing Range (" & Rng.LnkNam & ") ... Error!")
                                                End If
                                            End If
                                        Next
                                        ' Each workbook is closed once all its ranges are done,
                                        ' before the next one opens.
                                        If Xls.XlsOpened Then Xls.FileClose(FilKvp.Key)
                                    End If
                                Next
                            Else
                                File.WriteAllText(DbsCtl, "DS> Excel Connection Failed !!!")
                            End If
                        End Using
                        ' All redraws for all workbooks commit together after the Excel driver is
                        ' disposed; an exception before this point leaves none of them committed.
                        Trn.Commit()
                    End Using
                    ' Elapsed time is written with four decimals, e.g. "12.3456 Seconds".
                    File.WriteAllText(DbsCtl, "DS> BELSARO Update Complete ... " & Now.Subtract(StrDat).TotalSeconds.ToString("0.0000 Seconds"))
                End If
            End If
        End If
    End Sub

    Public Sub Terminate() Implements IExtensionApplication.Terminate
    End Sub

End Class
