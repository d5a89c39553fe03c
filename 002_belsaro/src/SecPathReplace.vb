' Windows form that rewrites stored folder paths inside a batch of drawing files without opening
' them in the editor. The user builds a file list in SrcLst from picked files, whole folders or a
' saved text list, and sets the old and new folder paths; StartStop_Click then runs DoProcess. For
' each drawing, DoProcess reads it into a side database and swaps a leading old path for the new
' one in three places: string values of Xrecords under the DSXLTOOL3EXP dictionary, xdata of
' BELSARO_ block references, and xdata of tagged text. It saves only the drawings it touched. The
' PrcAct flag is shared between the button handler and the processing loop, so a second click
' handled during DoEvents stops the run before the next file.
#Region " Imports Statements "
Imports System
Imports System.IO
Imports System.Collections.Generic
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
#End Region

Public Class SecPathReplace

#Region " Declarations "
  ''' <summary>
  ''' True while a run is active; DoProcess checks it before each file and a second StartStop click
  ''' clears it.
  ''' </summary>
  Private PrcAct As Boolean
#End Region

#Region " Form Control Handlers "

  Private Sub AddClear_Click(sender As Object, e As EventArgs) Handles AddClear.Click
    SrcLst.Items.Clear()
  End Sub

  ''' <summary>
  ''' Only paths not already in the list are added, so picking the same file twice leaves a single
  ''' entry.
  ''' </summary>
  Private Sub AddFiles_Click(sender As Object, e As EventArgs) Handles AddFiles.Click
    Dim FilDlg As New OpenFileDialog
    With FilDlg
      .Filter = "AutoCAD Drawing Files (*.dwg)|*.dwg"
      .Title = "Select Drawing Files"
      .Multiselect = True
      If .ShowDialog = DialogResult.OK Then
        For Each fil In .FileNames
          If Not SrcLst.Items.Contains(fil) Then SrcLst.Items.Add(fil)
        Next
      End If
    End With
  End Sub

  Private Sub AddFolder_Click(sender As Object, e As EventArgs) Handles AddFolder.Click
    Dim DirDlg As New FolderBrowserDialog
    Dim DirPth, FilNam, FilLst() As String
    With DirDlg
      .Description = "Select Folder to Scan"
      .ShowNewFolderButton = False
      If .ShowDialog = DialogResult.OK Then
        DirPth = .SelectedPath
        ' IncSub chooses between the chosen folder alone and every subfolder below it; files
        ' already listed are skipped, as with single picks.
        If Not IncSub.Checked Then
          FilLst = Directory.GetFiles(DirPth, "*.dwg", SearchOption.TopDirectoryOnly)
        Else
          FilLst = Directory.GetFiles(DirPth, "*.dwg", SearchOption.AllDirectories)
        End If
        For Each FilNam In FilLst
          If Not SrcLst.Items.Contains(FilNam) Then SrcLst.Items.Add(FilNam)
        Next
      End If
    End With
  End Sub

  Private Sub AddSavList_Click(sender As Object, e As EventArgs) Handles AddSavList.Click
    Dim SavDlg As New SaveFileDialog
    With SavDlg
      .Title = "Create Data File"
      .Filter = "File Name List (*.txt)|*.txt|All files (*.*)|*.*"
      .RestoreDirectory = True
      If .ShowDialog = DialogResult.OK Then
        Try
          ' Writes one path per line in list order, the same format AddTxtList_Click reads back;
          ' any failure opening or writing shows a single message.
          Using sw As New StreamWriter(.FileName)
            For I = 0 To SrcLst.Items.Count - 1
              sw.WriteLine(SrcLst.Items(I))
            Next
            sw.Close()
          End Using
        Catch
          MsgBox("Error Creating File!", MsgBoxStyle.Exclamation)
        End Try
      End If
    End With
  End Sub

  Private Sub AddTxtList_Click(sender As Object, e As EventArgs) Handles AddTxtList.Click
    Dim OpnDlg As New OpenFileDialog
    With OpnDlg
      .Title = "Select Data Source"
      .Filter = "File Name List (*.txt)|*.txt|All files (*.*)|*.*"
      .RestoreDirectory = True
      If .ShowDialog = DialogResult.OK Then
        Try
          Using sr As New StreamReader(.FileName)
            Dim InpStr As String
            Do
              InpStr = sr.ReadLine()
              ' Blank lines are skipped. At end of file ReadLine returns Nothing, which VB also
              ' treats as equal to an empty string, so Continue Do goes straight to the Until test
              ' and ends the loop without adding anything.
              If InpStr = "" Then Continue Do
              ' A line without a path separator is taken as relative to the list file's folder.
              If InStr(InpStr, "\") = 0 AndAlso InStr(InpStr, "/") = 0 Then InpStr = Path.Combine(Path.GetDirectoryName(.FileName), InpStr)
              If Not SrcLst.Items.Contains(InpStr) Then SrcLst.Items.Add(InpStr)
            Loop Until InpStr Is Nothing
            sr.Close()
          End Using
        Catch
          MsgBox("Error Reading File!", MsgBoxStyle.Exclamation)
        End Try
      End If
    End With
  End Sub

  Private Sub DoProcess()

    'The folder replace code

    If PthOld.Text.Length > 0 And PthNew.Text.Length > 0 Then
      If SrcLst.Items.Count > 0 Then
        'Start the process
        Cursor = Cursors.WaitCursor
        ProBar.Value = 0
        ProLbl.Text = "0%"
        ' DoEvents lets the form repaint and handle clicks, including the Stop click, while this
        ' loop runs on the UI thread.
        DoEvents()
        'Loop through each file in listbox
        Dim TthDrw As Integer = 0
        ' The loop walks a copy of the list items, so list box changes from clicks handled during
        ' DoEvents do not disturb this run.
        Dim FilArr(SrcLst.Items.Count - 1) As Object
        SrcLst.Items.CopyTo(FilArr, 0)
        For Each fname As String In FilArr
          Dim ModDwg As Boolean = False
          'Check if stop button is pressed
          If Not PrcAct Then Exit For
          PrcFrm.Text = "Processing [" + Path.GetFileName(fname) + "]"
          'Check if drawing is compatible
          If SupExtDrawing.DwgVersInt(fname) > SupExtDrawing.DwgVersMax Then
            EchoString(ActEdt, "[" + Path.GetFileName(fname) + "] Incompatible Drawing!", True)
            GoTo NxtDwg
          End If
          Try
          ' Each drawing is read into a database with no document attached. Nothing is written
          ' unless some value was rebuilt, because the transaction is only committed inside the
          ' ModDwg branch.
          Using dB As New Database(False, True)
            Using t As Transaction = dB.TransactionManager.StartTransaction()
              'Open the drawing into memory
              dB.ReadDwgFile(fname, System.IO.FileShare.ReadWrite, False, Nothing)
              'Connect to the linked data dictionary
              If PrcPrp.Checked Then
                Using pDic As DBDictionary = t.GetObject(dB.NamedObjectsDictionaryId, OpenMode.ForRead)
                  If pDic.Contains("DSXLTOOL3EXP") Then
                    Using dDic As DBDictionary = t.GetObject(pDic.GetAt("DSXLTOOL3EXP"), OpenMode.ForRead)
                      For Each dbPpt As DBDictionaryEntry In dDic
                        ' Every entry under DSXLTOOL3EXP is opened as an Xrecord and its data
                        ' rebuilt value by value, keeping order and type codes. ModDwg is set for
                        ' each rebuilt record even if no value changed.
                        Using dbXrec As Xrecord = t.GetObject(dDic.GetAt(dbPpt.Key), OpenMode.ForRead, False)
                          Using nRes As New ResultBuffer()
                            For Each xVal As TypedValue In dbXrec.Data
                              Dim nVal As Short = xVal.TypeCode
                              Dim ndVal As Object = xVal.Value
                              If nVal = 301 Then
                                ' The prefix test ignores case, and Replace with start 1, count 1
                                ' and text comparison swaps only the first match. Example: old
                                ' C:\Data, new D:\Proj, value c:\data\a.xlsx becomes
                                ' D:\Proj\a.xlsx.
                                If ndVal.ToUpper.StartsWith(PthOld.Text.ToUpper) Then
                                  ndVal = Replace(ndVal, PthOld.Text, PthNew.Text, 1, 1, CompareMethod.Text)
                                End If
                              End If
                              nRes.Add(New TypedValue(nVal, ndVal))
                            Next
                            dbXrec.UpgradeOpen()
                            dbXrec.Data = nRes
                            ModDwg = True
                          End Using
                        End Using
                      Next
                    End Using
                  End If
                End Using
              End If
              'Open the block table for read
              Using bTbl As BlockTable = dB.BlockTableId.GetObject(OpenMode.ForRead)
                'Loop through all layouts
                For Each bTr As ObjectId In bTbl
                  Dim bTmp As BlockTableRecord = t.GetObject(bTr, OpenMode.ForRead)
                  ' Only layout block records are scanned, so entities inside block definitions
                  ' themselves are not visited.
                  If bTmp.IsLayout Then
                    For Each ObjId As ObjectId In bTmp
                      Dim Ent As Entity = t.GetObject(ObjId, OpenMode.ForRead)
                      If TypeOf Ent Is BlockReference Then
                        If PrcTbl.Checked Then
                          Dim bRef As BlockReference = Ent
                          Dim bDef As BlockTableRecord = t.GetObject(bRef.BlockTableRecord, OpenMode.ForRead)
                          ' This name prefix test is case-sensitive, unlike the path test. The
                          ' whole xdata of the reference is rebuilt, with type 1000 strings
                          ' rewritten by the same rule as above.
                          If bDef.Name.StartsWith("BELSARO_") Then
                            Using oRes As ResultBuffer = Ent.XData
                              If Not oRes Is Nothing Then
                                Using nRes As New ResultBuffer()
                                  For Each xVal As TypedValue In oRes
                                    Dim nVal As Short = xVal.TypeCode
                                    Dim ndVal As Object = xVal.Value
                                    If nVal = 1000 Then
                                      If ndVal.ToUpper.StartsWith(PthOld.Text.ToUpper) Then
                                        ndVal = Replace(ndVal, PthOld.Text, PthNew.Text, 1, 1, CompareMethod.Text)
                                      End If
                                    End If
                                    nRes.Add(New TypedValue(nVal, ndVal))
                                  Next
                                  Ent.UpgradeOpen()
                                  Ent.XData = nRes
                                  ModDwg = True
                                End Using
                              End If
                            End Using
                          End If
                        End If
                      ElseIf TypeOf Ent Is MText Or TypeOf Ent Is DBText Then
                        If PrcAnn.Checked Then
                          ' Text is only touched when it carries xdata registered to
                          ' DSTP_XLIMPORT; then all of its xdata is rebuilt the same way as for
                          ' block references.
                          If Ent.GetXDataForApplication("DSTP_XLIMPORT") IsNot Nothing Then
                            Using oRes As ResultBuffer = Ent.XData                                  'Check for xdata
                              If Not oRes Is Nothing Then
                                Using nRes As New ResultBuffer()
                                  For Each xVal As TypedValue In oRes
                                    Dim nVal As Short = xVal.TypeCode
                                    Dim ndVal As Object = xVal.Value
                                    If nVal = 1000 Then
                                      If ndVal.ToUpper.StartsWith(PthOld.Text.ToUpper) Then
                                        ndVal = Replace(ndVal, PthOld.Text, PthNew.Text, 1, 1, CompareMethod.Text)
                                      End If
                                    End If
                                    nRes.Add(New TypedValue(nVal, ndVal))
                                  Next
                                  Ent.UpgradeOpen()
                                  Ent.XData = nRes
                                  ModDwg = True
                                End Using
                              End If
                            End Using
                          End If
                        End If
                      End If
                    Next
                  End If
                Next
              End Using
              ' Commit comes before SaveAs so the edits are part of the database being saved.
              If ModDwg Then
                t.Commit()
                ' The modification time is captured before the backup copy and the save, so PreDat
                ' can restore it afterwards.
                Dim dFil As DateTime = Directory.GetLastWriteTime(fname)
                If DwgBak.Checked Then
                  ' Any earlier .bak is deleted first because File.Copy without overwrite fails
                  ' when the target exists.
                  Dim NamBak As String = Path.ChangeExtension(fname, "bak")
                  File.Delete(NamBak)
                  File.Copy(fname, NamBak)
                End If
                ' The drawing is overwritten in place in the current format, keeping its existing
                ' preview image.
                dB.RetainOriginalThumbnailBitmap = True
                dB.SaveAs(fname, DwgVersion.Current)
                If PreDat.Checked Then Directory.SetLastWriteTime(fname, dFil)
              End If
            End Using 'Trans
          End Using 'Data
          Catch ex As System.Exception
            ' A failure on one drawing is echoed to the editor and the loop continues with the
            ' next file; an uncommitted transaction is discarded when disposed.
            EchoString(ActEdt, "[" + Path.GetFileName(fname) + "] " + ex.Message, True)
          End Try
NxtDwg:
          'update the progress bar once completed
          TthDrw = TthDrw + 1
          ' VB / yields a Double that is rounded into the Integer; with 3 files, file 1 gives 33
          ' and file 2 gives 67 (66.67 rounded).
          Dim Pct As Integer = TthDrw / FilArr.Length * 100
          SetValue(ProBar, Pct)
          ProLbl.Text = Pct.ToString + "%"
          DoEvents()
        Next
        ' Set to 100% at the end even when Stop ended the loop early.
        ProBar.Value = 100
        ProLbl.Text = "100%"
        Cursor = Cursors.Default
        DoEvents()
      End If
    Else
      MsgBox("Old/New paths are not specified!  ", MsgBoxStyle.Exclamation, Text)
    End If

  End Sub

  Private Sub Help_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
    ShowHelp(ActEdt, "SecPathReplace")
  End Sub

  Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    ' Applies dark styling when DarkTheme reports it and shows the format name SaveFormat returns
    ' as a warning.
    If DarkTheme(ActEdt) Then SetDark(Me, AppUseBlu)
    VerLab.Text = "Important: All drawings are saved in " + SaveFormat(ActEdt()) + " format!"
  End Sub

  Private Sub MainForm_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
    If Visible Then
      'Center form if current location is outside the screen
      Dim isShow As Boolean = False
      For Each srn In Screen.AllScreens
        ' The position counts as visible only if the whole form rectangle fits inside one screen's
        ' working area; otherwise the form is centred on its parent.
        If srn.WorkingArea.Contains(New Rectangle(Me.Left, Me.Top, Me.Width, Me.Height)) Then
          isShow = True
          Exit For
        End If
      Next
      If Not isShow Then Me.CenterToParent()
    End If
  End Sub

  ''' <summary>
  ''' Fills PthNew only when the dialog is confirmed; SelOld_Click does the same for PthOld.
  ''' </summary>
  Private Sub SelNew_Click(sender As Object, e As EventArgs) Handles SelNew.Click
    Dim FolDlg As New FolderBrowserDialog
    With FolDlg
      .Description = "Select Folder"
      .ShowNewFolderButton = False
      If .ShowDialog = DialogResult.OK Then PthNew.Text = .SelectedPath
    End With
  End Sub

  Private Sub SelOld_Click(sender As Object, e As EventArgs) Handles SelOld.Click
    Dim FolDlg As New FolderBrowserDialog
    With FolDlg
      .Description = "Select Folder"
      .ShowNewFolderButton = False
      If .ShowDialog = DialogResult.OK Then PthOld.Text = .SelectedPath
    End With
  End Sub

  ''' <summary>
  ''' A first click sets PrcAct and runs DoProcess synchronously. A click handled during DoEvents in
  ''' that run reaches the Else branch and clears PrcAct, so the loop exits before its next file;
  ''' the outer call then restores the labels.
  ''' </summary>
  Private Sub StartStop_Click(sender As Object, e As EventArgs) Handles StartStop.Click
    If Not PrcAct Then
      StartStop.Text = "Stop Process"
      PrcAct = True
      DoProcess()
      StartStop.Text = "Start Process"
      PrcFrm.Text = "Processing"
      PrcAct = False
    Else
      StartStop.Text = "Start Process"
      PrcFrm.Text = "Processing"
      PrcAct = False
    End If
  End Sub

#End Region

End Class
