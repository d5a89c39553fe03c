Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Runtime

''' <summary>
''' The commands of the plug-in, one a job. Each creates its dialog and hands it to the host, or
''' calls its routine. Dialogs that hide themselves for picks and stay open until closed run
''' modeless; every other dialog runs modal, puts itself aside for its picks and is disposed when
''' it closes.
''' </summary>
Public Class PriCommands

    <CommandMethod("XLABOUT")>
    Public Sub XLABOUT()
        ' The Using block ends only after ShowModalDialog returns, which is when the dialog has
        ' closed, so the form is disposed once the user is done; each modal command below works
        ' the same way.
        Using PrcFrm As New AppAbout
            Application.ShowModalDialog(PrcFrm)
        End Using
    End Sub

    <CommandMethod("XLDEFAULTS")>
    Public Sub XLDEFAULTS()
        Using PrcFrm As New AppDefaults
            Application.ShowModalDialog(PrcFrm)
        End Using
    End Sub

    <CommandMethod("XLCREATE")>
    Public Sub XLCREATE()
        Using PrcFrm As New PriCreateNew
            Application.ShowModalDialog(PrcFrm)
        End Using
    End Sub

    <CommandMethod("XLUPDATE")>
    Public Sub XLUPDATE()
        ' XLUPDATE and XLUPDATEALL differ only in this argument; the choice of which links are
        ' updated is made inside PriSupport.UpdateDrawing.
        PriSupport.UpdateDrawing(False)
    End Sub

    <CommandMethod("XLUPDATEALL")>
    Public Sub XLUPDATEALL()
        PriSupport.UpdateDrawing(True)
    End Sub

    ''' <summary>
    ''' PriProperties reads the one block in AppPrcLst, so the list holds the picked block only
    ''' when it carries link xdata; otherwise the dialog is not shown.
    ''' </summary>
    <CommandMethod("XLPROPERTIES")>
    Public Sub XLPROPERTIES()
        Dim EntOpt As New PromptEntityOptions(vbCrLf & "DS> Select Linked Object:")
        ' The reject message has to be set before AddAllowedClass, which throws otherwise.
        EntOpt.SetRejectMessage(vbCrLf & "Select only insert objects !!!")
        ' True also admits classes derived from BlockReference; any other pick is refused with the
        ' message above and the prompt repeats.
        EntOpt.AddAllowedClass(GetType(BlockReference), True)
        Dim EntRes As PromptEntityResult = SupExtEditor.ActEdt().GetEntity(EntOpt)
        ' Cancel or any other status but OK ends the command before AppPrcLst is touched.
        If EntRes.Status <> PromptStatus.OK Then Exit Sub
        ' The list is cleared before the check, so a block without link xdata leaves it empty and
        ' the count below selects the error branch.
        AppSupport.AppPrcLst.Clear()
        Using AcTrn As Transaction = SupExtDatabase.ActDbs().TransactionManager.StartTransaction
            Dim BlkRef As BlockReference = AcTrn.GetObject(EntRes.ObjectId, OpenMode.ForRead)
            Dim PrcIdx() As Short = Nothing
            Dim PrcDat() As Object = Nothing
            ' Only the result of XdataGet matters here; the index and data arrays it fills are
            ' thrown away.
            If SupExtEntity.XdataGet(BlkRef, AppSupport.AppNam, PrcIdx, PrcDat) Then AppSupport.AppPrcLst.Add(EntRes.ObjectId)
            ' Nothing was changed, so committing simply ends the read-only transaction.
            AcTrn.Commit()
        End Using
        If AppSupport.AppPrcLst.Count = 1 Then
            Using PrcFrm As New PriProperties
                Application.ShowModalDialog(PrcFrm)
            End Using
        Else
            SupExtEditor.EchoString(SupExtEditor.ActEdt(), "DS> Selected Object Is Not A BELSARO Link !!!", True)
        End If
    End Sub

    <CommandMethod("XLLAUNCH")>
    Public Sub XLLAUNCH()
        PriLaunch.LaunchAppDoc()
    End Sub

    <CommandMethod("XLDWGUPDATE")>
    Public Sub XLDWGUPDATE()
        Using PrcFrm As New PriDwgUpdate
            Application.ShowModalDialog(PrcFrm)
        End Using
    End Sub

    <CommandMethod("XLAUDIT")>
    Public Sub XLAUDIT()
        Using PrcFrm As New PriAuditLinks
            Application.ShowModalDialog(PrcFrm)
        End Using
    End Sub

    <CommandMethod("XLMANAGER")>
    Public Sub XLMANAGER()
        Using PrcFrm As New PriManager
            Application.ShowModalDialog(PrcFrm)
        End Using
    End Sub

    <CommandMethod("XLSTYLES")>
    Public Sub XLSTYLES()
        Using PrcFrm As New PriStyleMan
            Application.ShowModalDialog(PrcFrm)
        End Using
    End Sub

    <CommandMethod("XLPATHREPLACE")>
    Public Sub XLPATHREPLACE()
        Using PrcFrm As New SecPathReplace
            Application.ShowModalDialog(PrcFrm)
        End Using
    End Sub

    <CommandMethod("XLANNOLINK")>
    Public Sub XLANNOLINK()
        ' No Using here: ShowModelessDialog returns at once while the form stays open, so a Using
        ' block would dispose the form as soon as this method returned.
        Application.ShowModelessDialog(New SecAnnoLinkMake)
    End Sub

    <CommandMethod("XLPROPUPDATE")>
    Public Sub XLPROPUPDATE()
        ' No selection is made here, because UpdateAll finds every linked text in the drawing
        ' itself.
        SecPropLinkSupp.UpdateAll()
    End Sub

    <CommandMethod("XLPROPLINKS")>
    Public Sub XLPROPLINKS()
        Using PrcFrm As New SecPropLinkMgr
            Application.ShowModalDialog(PrcFrm)
        End Using
    End Sub

    <CommandMethod("XLBLOCKLIST")>
    Public Sub XLBLOCKLIST()
        SecBlockList.ProcessSub()
    End Sub

    <CommandMethod("XLBLOCKCOUNT")>
    Public Sub XLBLOCKCOUNT()
        Using PrcFrm As New SecBlokCount
            Application.ShowModalDialog(PrcFrm)
        End Using
    End Sub

    <CommandMethod("XLBLOCKPLACE")>
    Public Sub XLBLOCKPLACE()
        Using PrcFrm As New SecBlokPlace
            Application.ShowModalDialog(PrcFrm)
        End Using
    End Sub

    <CommandMethod("XLBLOCKSCAN")>
    Public Sub XLBLOCKSCAN()
        Using PrcFrm As New SecBlokScan
            Application.ShowModalDialog(PrcFrm)
        End Using
    End Sub

    <CommandMethod("XLLAYERREPORT")>
    Public Sub XLLAYERREPORT()
        Using PrcFrm As New SecLayReportDia
            Application.ShowModalDialog(PrcFrm)
        End Using
    End Sub

    <CommandMethod("XLLAYERFILE")>
    Public Sub XLLAYERFILE()
        SecLayReportCmd.LayerReportSub()
    End Sub

    <CommandMethod("XLLAYERIMPORT")>
    Public Sub XLLAYERIMPORT()
        Using PrcFrm As New SecLayerImport
            Application.ShowModalDialog(PrcFrm)
        End Using
    End Sub

    <CommandMethod("XLSOLIDEXPORT")>
    Public Sub XLSOLIDEXPORT()
        SecSolidExport.SolidExportSub()
    End Sub

    <CommandMethod("XLSESSIONS")>
    Public Sub XLSESSIONS()
        SecSessions.Display()
    End Sub

    <CommandMethod("XLSESSIONAUDIT")>
    Public Sub XLSESSIONAUDIT()
        SecSessions.Audit()
    End Sub

    <CommandMethod("XLPASTECLIP")>
    Public Sub XLPASTECLIP()
        SecInsertGraph.PasteClip()
    End Sub

End Class
