Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput

Public Module PriLaunch

    ''' <summary>
    ''' Only exact BlockReference objects can be picked, since the allowed class is added with exact
    ''' matching. On cancel or any other non-OK status nothing is opened and focus is not moved. An
    ''' online link skips the local file check.
    ''' </summary>
    Public Sub LaunchAppDoc()

        ' Initialize local variables
        '
        Dim sDocLnk As AppSupport.LinkDataType

        ' Initialize entity options & assign it prompt
        '
        Dim prEnt = New PromptEntityOptions(vbCrLf & "DS> Select Object To Launch:")

        ' Set reject message
        '
        prEnt.SetRejectMessage(vbCrLf & "Select only insert objects !!!")

        ' Add allowed class
        '
        prEnt.AddAllowedClass(GetType(BlockReference), True)

        ' In-place selection
        '
        Dim prEntRes = ActEdt().GetEntity(prEnt)

        ' Either - if user has specified a valid entity
        '
        If prEntRes.Status = PromptStatus.OK Then

            ' The transaction encloses the link read and is committed whenever a selection was
            ' made, even if the link is invalid or the file is missing.
            Using tx As Transaction = ActDbs().TransactionManager.StartTransaction()

                ' Create handle to the linked document
                '
                sDocLnk = ObjectLinkRead(prEntRes.ObjectId)

                ' Either - is valid referred document information
                '
                If IsValid(sDocLnk.FilAct) Then

                    ' Either - reference to online or existing file
                    '
                    If sDocLnk.OnlineDoc OrElse FileExists(sDocLnk.FilAct) Then

                        ' Create new instance of Excel Driver
                        '
                        Using xlDrv = New ExcelComDriver(True) : If xlDrv.Connected() Then

                            ' Initialize Excel parameters
                            '
                            xlDrv.AppOpened = False
                            ' Visibility is set before the workbook is opened and its range shown.
                            xlDrv.Visible = True

                            ' Open document
                            '
                            xlDrv.FileOpen(sDocLnk.FilAct)

                            ' Show the range of interest only
                            '
                            xlDrv.ShowRange(sDocLnk.LnkNam)

                            ' Activate Excel application and activate user view
                            '
                            xlDrv.Activate()

                        End If : End Using

                    End If

                End If

                ' Commit transaction
                '
                tx.Commit()

            End Using

            ' Put AutoCAD window in foreground
            '
            AppActivate(Caption(ActEdt()))

        End If

    End Sub

End Module
