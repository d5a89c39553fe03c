Imports Autodesk.AutoCAD.DatabaseServices

''' <summary>
''' XREF Loader Update: at drawing open, brings the links inside the drawing's xrefs up to date.
''' An xref's links live in the xref's own drawing file, so each xref with a stale link is updated
''' in that file by the console session (AppSupport.UpdateNewSession, as the drawing update does)
''' and then reloaded into the open drawing.
''' </summary>
Public Module PriUpdXrefs

    ''' <summary>
    ''' Finds the xref block records of the active drawing, keeps those whose file holds a link
    ''' that UpdateDrawing would queue, updates their files and reloads them. Each file is taken
    ''' once, however many block records point at it.
    ''' </summary>
    Public Sub ProcessCollection()

        Dim XrfLst As New List(Of String)
        Dim XrfIds As New List(Of ObjectId)
        ' DelTim is in minutes, as in UpdateDrawing; -1 counts every local link as stale.
        Dim DelTim As Int64 = CLng(RegGetValue("BELSARO", "Defaults", "DelTim", 0))

        Using AcTrn As Transaction = SupExtDatabase.ActDbs.TransactionManager.StartTransaction
            Dim BlkTbl As BlockTable = AcTrn.GetObject(SupExtDatabase.ActDbs.BlockTableId, OpenMode.ForRead)
            For Each BlkOid As ObjectId In BlkTbl
                Dim BlkRec As BlockTableRecord = AcTrn.GetObject(BlkOid, OpenMode.ForRead)
                If BlkRec.IsFromExternalReference Then
                    ' The stored path may be relative to the drawing or a bare name beside it.
                    Dim XrfFil As String = AppSupport.ActualFileName(BlkRec.PathName)
                    If GenSystem.FileExists(XrfFil) AndAlso Not XrfLst.Contains(XrfFil) Then
                        If XrefStale(XrfFil, DelTim) Then
                            XrfLst.Add(XrfFil)
                            XrfIds.Add(BlkOid)
                        End If
                    End If
                End If
            Next
            AcTrn.Commit()
        End Using

        If XrfLst.Count > 0 Then
            For Each XrfFil As String In XrfLst
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> Updating XREF (" & XrfFil & ") ...", True)
            Next
            Dim ErrLst As Dictionary(Of String, String) = AppSupport.UpdateNewSession(XrfLst)
            For Each ErrItm As KeyValuePair(Of String, String) In ErrLst
                SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> XREF [" & ErrItm.Key & "] " & ErrItm.Value, True)
            Next
            SupExtDatabase.ActDbs.ReloadXrefs(New ObjectIdCollection(XrfIds.ToArray))
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "DS> BELSARO XREF Update Complete.", True)
        End If

    End Sub

    ''' <summary>
    ''' Reads the xref's drawing into a side database and tells whether any linked block in its
    ''' layouts would be queued by UpdateDrawing: option "0", and an online link, or a workbook that
    ''' exists and is forced (DelTim -1) or newer than the stored time by more than DelTim minutes.
    ''' Drawings newer than the supported version are not read.
    ''' </summary>
    Private Function XrefStale(XrfFil As String, DelTim As Int64) As Boolean

        If SupExtDrawing.DwgVersInt(XrfFil) > SupExtDrawing.DwgVersMax Then Return False

        Using XrfDbs As New Database(False, True)
            Using XrfTrn As Transaction = XrfDbs.TransactionManager.StartTransaction
                XrfDbs.ReadDwgFile(XrfFil, IO.FileShare.ReadWrite, False, vbNullString)
                Dim BlkTbl As BlockTable = XrfTrn.GetObject(XrfDbs.BlockTableId, OpenMode.ForRead)
                For Each BlkOid As ObjectId In BlkTbl
                    Dim BlkRec As BlockTableRecord = XrfTrn.GetObject(BlkOid, OpenMode.ForRead)
                    If BlkRec.IsLayout Then
                        For Each EntOid As ObjectId In BlkRec
                            Dim BlkRef As BlockReference = TryCast(XrfTrn.GetObject(EntOid, OpenMode.ForRead), BlockReference)
                            If BlkRef IsNot Nothing Then
                                Dim LnkVal As AppSupport.LinkDataType = AppSupport.LinkDataEval(BlkRef)
                                If LnkVal.LnkOpt = "0" Then
                                    If LnkVal.OnlineDoc Then Return True
                                    If GenSystem.FileExists(LnkVal.FilAct) Then
                                        If DelTim = -1 Then Return True
                                        ' A stored time that can't be read as a date leaves the link
                                        ' unchanged, as UpdateDrawing skips it.
                                        Try
                                            If DateDiff("n", LnkVal.OrgDat, GenSystem.FileTime(LnkVal.FilAct)) > DelTim Then Return True
                                        Catch ex As System.Exception
                                        End Try
                                    End If
                                End If
                            End If
                        Next
                    End If
                Next
            End Using
        End Using
        Return False

    End Function

End Module
