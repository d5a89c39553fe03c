' Shared helpers for BELSARO link data, stored as string xdata under the registered application
' DSTP_BELSARO on block references whose name starts with BELSARO. ObjectLinkWrite stores a
' LinkDataType in eight fixed slots, and ObjectLinkRead and LinkDataEval read the same slots back,
' resolving the stored file link to a usable path through ActualFileName. Other routines find
' style files across the drawing folder, the Data folder beside the assembly and the support
' paths. They also read and write key/value settings files, rerun drawings through a separate
' console process, and compare the running version against a fixed limit.
Imports System.IO
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput

Public Module AppSupport

    ''' <summary>
    ''' Block names are upper-cased and tested against this prefix before any link xdata is read or
    ''' written.
    ''' </summary>
    Public Const AppKey As String = "BELSARO"
    Public Const AppIni As String = "XL"
    Public Const AppSet As String = "AppGenSet"
    ''' <summary>
    ''' Written as xdata slot 0; LinkDataEval returns an empty structure unless slot 0 equals this
    ''' value.
    ''' </summary>
    Public Const AppNam As String = "DSTP_BELSARO"
    ''' <summary>
    ''' Forms the support DLL name loaded by UpdateNewSession, giving XLSUPP-AC15.dll.
    ''' </summary>
    Private AppNumSuf As String = "15"

    Public Const OleStr As String = "Excel.Application"
    Public AppUseBlu As Boolean = False

    Public Const AppPntDec As Integer = 8
    Public Const AppMidOrd As Double = 0.05

    Public AppPrcLst As New List(Of ObjectId)

    ''' <summary>
    ''' In a saved drawing (DWGTITLED = 1), a relative name is first resolved against the drawing's
    ''' full name. An https link is returned unchanged, and a leading file: is cut, so
    ''' file:\\srv\x.xls becomes \\srv\x.xls. Only when that file is missing does it try the editor
    ''' prefix for a bare file name, or retry relative resolution for a name with a folder.
    ''' </summary>
    Public Function ActualFileName(ChkNam As String) As String

        Dim NewNam As String = ChkNam

        If Application.GetSystemVariable("DWGTITLED") = 1 AndAlso IsRelativeName(ChkNam) Then
            NewNam = GetRelativeRev(SupExtEditor.FullName(SupExtEditor.ActEdt), ChkNam)
        End If

        If NewNam.ToLower.StartsWith("https://") Then Return NewNam

        ' Reduce ChkNam from "file:\\" to "\\"
        If NewNam.ToLower.StartsWith("file:\\") Then
            NewNam = NewNam.Substring(5)
        End If

        ' Check for file
        If FileExists(NewNam) = False Then

            ' Check for Prefix
            If Path.GetDirectoryName(NewNam) = "" Then

                ' Create File Prefix
                Dim PfxNam As String = SupExtEditor.Prefix(SupExtEditor.ActEdt) & NewNam

                ' Check for file
                If FileExists(PfxNam) Then
                    NewNam = PfxNam
                End If

            Else

                ' Check for relative file
                If IsRelativeName(NewNam) Then

                    ' Create relative name
                    Dim RelPth As String = GetRelativeRev(SupExtEditor.FullName(SupExtEditor.ActEdt), NewNam)

                    ' Check for file
                    If FileExists(RelPth) Then
                        NewNam = RelPth
                    End If
                End If
            End If

        End If

        ' When no candidate exists, the name comes back as resolved so far, so callers check
        ' existence themselves.
        Return NewNam

    End Function

    ''' <summary>
    ''' Each pair becomes a string value under the registry key that Visual Basic's SaveSetting uses
    ''' for application and section BELSARO. A value with the same name is overwritten.
    ''' </summary>
    Public Sub DefaultsPut(UseSet As Dictionary(Of String, String))

        For Each Keys As KeyValuePair(Of String, String) In UseSet
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\VB and VBA Program Settings\BELSARO\BELSARO", Keys.Key, Keys.Value)
        Next

    End Sub

    ''' <summary>
    ''' Collects files with the given extension, top folder only, from the drawing folder, then the
    ''' Data folder beside the assembly, then each existing support path in order. Duplicates are
    ''' kept, and this order sets the priority for FindStyleByName.
    ''' </summary>
    Public Function FindStylesAll(FilExt As String) As List(Of String)

        Dim AllLst As New List(Of String)

        Dim StyPthSave As String = Application.GetSystemVariable("DWGPREFIX")
        Dim StyFleAll As String() = Directory.GetFiles(StyPthSave, "*." & FilExt, SearchOption.TopDirectoryOnly)
        AllLst.AddRange(StyFleAll)

        StyPthSave = Path.Combine(My.Application.Info.DirectoryPath, "Data")
        StyFleAll = Directory.GetFiles(StyPthSave, "*." & FilExt, SearchOption.TopDirectoryOnly)
        AllLst.AddRange(StyFleAll)

        Dim StyArySav As Array = Split(SupExtEditor.SupportPath(SupExtEditor.ActEdt), ";")
        For Each SupPth As String In StyArySav
            If Directory.Exists(SupPth) Then
                StyFleAll = Directory.GetFiles(SupPth, "*." & FilExt, SearchOption.TopDirectoryOnly)
                AllLst.AddRange(StyFleAll)
            End If
        Next
        Return AllLst

    End Function

    ''' <summary>
    ''' The first file whose base name equals BasNam, ignoring case, wins, so a copy in the drawing
    ''' folder overrides the Data folder and support paths. The initial empty string is returned
    ''' when nothing matches.
    ''' </summary>
    Public Function FindStyleByName(BasNam As String, FilExt As String) As String

        Dim SupPth As String = ""

        Dim StyLst As List(Of String) = FindStylesAll(FilExt)
        For Each stlNam As String In StyLst
            If Path.GetFileNameWithoutExtension(stlNam).ToUpper = BasNam.ToUpper Then
                SupPth = stlNam
                Exit For
            End If
        Next

        Return SupPth

    End Function

    ''' <summary>
    ''' True only when the key exists and IsValid accepts its value; a missing key gives False
    ''' without calling IsValid.
    ''' </summary>
    Public Function HasValidKey(PrcDic As Dictionary(Of String, String), KeyNam As String) As Boolean

        HasValidKey = False

        If PrcDic.ContainsKey(KeyNam) Then
            If IsValid(PrcDic.Item(KeyNam)) Then
                Return True
            End If
        End If

    End Function

    ''' <summary>
    ''' Returns an empty LinkDataType when the block carries no BELSARO xdata.
    ''' </summary>
    Public Function LinkDataEval(BlkRef As BlockReference) As LinkDataType

        LinkDataEval = New LinkDataType

        Dim PrcIdx() As Short = Nothing
        Dim PrcDat() As Object = Nothing

        If XdataGet(BlkRef, AppNam, PrcIdx, PrcDat) Then
            Return LinkDataEval(PrcDat)
        End If

    End Function

    ''' <summary>
    ''' Slot layout as written by ObjectLinkWrite: 0 application name, 1 version text (ignored), 2
    ''' file link, 3 link option, 4 link name, 5 OrgDat, 6 style name, 7 scale factor. When slot 0
    ''' matches, the array needs at least eight entries. Values are assigned as stored, so SclFac
    ''' stays text.
    ''' </summary>
    Public Function LinkDataEval(UseDat As Array) As LinkDataType

        LinkDataEval = New LinkDataType

        If UseDat(0) = AppNam Then

            ' UseDat(1) = App Version Info
            LinkDataEval.OnlineDoc = False
            LinkDataEval.FilLnk = UseDat(2)
            ' An https link is flagged OnlineDoc and used as is; any other link goes through
            ' ActualFileName, so FilAct may differ from the stored FilLnk.
            If LinkDataEval.FilLnk.ToLower.StartsWith("https://") Then
                LinkDataEval.OnlineDoc = True
                LinkDataEval.FilAct = LinkDataEval.FilLnk
            Else
                LinkDataEval.FilAct = ActualFileName(UseDat(2))
            End If

            LinkDataEval.LnkOpt = UseDat(3)
            LinkDataEval.LnkNam = UseDat(4)
            LinkDataEval.OrgDat = UseDat(5)
            LinkDataEval.StyNam = UseDat(6)
            LinkDataEval.SclFac = UseDat(7)
        End If

    End Function

    ''' <summary>
    ''' ObjectId.GetObject needs an active transaction. Only blocks whose name starts with BELSARO,
    ''' ignoring case, are read; others return an empty structure with a null InsOid.
    ''' </summary>
    Public Function ObjectLinkRead(ChkOid As ObjectId) As LinkDataType

        ObjectLinkRead = New LinkDataType

        Dim BlkRef As BlockReference = ChkOid.GetObject(OpenMode.ForRead)
        If BlkRef.Name.ToUpper.StartsWith(AppKey) Then
            Dim PrcIdx() As Short = Nothing
            Dim PrcDat() As Object = Nothing
            If XdataGet(BlkRef, AppNam, PrcIdx, PrcDat) Then
                Dim LnkDat As LinkDataType = LinkDataEval(PrcDat)
                ' InsOid and InsNam are filled only here, so a structure from LinkDataEval alone
                ' carries neither.
                LnkDat.InsOid = ChkOid
                LnkDat.InsNam = BlkRef.Name.ToUpper
                Return LnkDat
            End If
        End If

    End Function

    ''' <summary>
    ''' Group code 1001 names the registered application and 1000 holds strings. The slot order here
    ''' is the one LinkDataEval reads. Returns False without writing when the block name does not
    ''' start with BELSARO.
    ''' </summary>
    Public Function ObjectLinkWrite(ChkOid As ObjectId, LnkDat As LinkDataType) As Boolean

        ObjectLinkWrite = False

        ' Eight slots, indices 0 to 7, matching the positions LinkDataEval reads, so a change in
        ' order here needs the same change there.
        Dim GrpIdx(7) As Short
        Dim DatStr(7) As String

        ' Opened for write, so the caller needs an active transaction.
        Dim BlkRef As BlockReference = ChkOid.GetObject(OpenMode.ForWrite)
        If BlkRef.Name.ToUpper.StartsWith(AppKey) Then

            GrpIdx(0) = 1001
            DatStr(0) = AppNam

            GrpIdx(1) = 1000
            DatStr(1) = "6.00"

            GrpIdx(2) = 1000
            DatStr(2) = LnkDat.FilLnk

            GrpIdx(3) = 1000
            DatStr(3) = LnkDat.LnkOpt

            GrpIdx(4) = 1000
            DatStr(4) = LnkDat.LnkNam

            GrpIdx(5) = 1000
            DatStr(5) = LnkDat.OrgDat

            GrpIdx(6) = 1000
            DatStr(6) = LnkDat.StyNam

            GrpIdx(7) = 1000
            DatStr(7) = LnkDat.SclFac

            XdataSet(BlkRef, GrpIdx, DatStr)

            Return XdataSet(BlkRef, GrpIdx, DatStr)

        End If

    End Function

    ''' <summary>
    ''' The file holds alternating lines, a key then its value, so the Version/1.0 header written by
    ''' SettingsWrite comes back as an ordinary Version entry. A missing file gives an empty
    ''' dictionary.
    ''' </summary>
    Public Function SettingsRead(FilNam As String) As Dictionary(Of String, String)

        ' Added to simulate ext read from XL-ACAD
        Dim StySet As New Dictionary(Of String, String)
        ' Any exception, such as a repeated key, is echoed and the pairs read so far are returned;
        ' in that case the ImageMeth default is not added.
        Try
            If File.Exists(FilNam) Then
                Using tesRea As FileStream = New FileStream(FilNam, FileMode.Open, FileAccess.Read, FileShare.Read)
                    Using trdIni As StreamReader = New StreamReader(tesRea)
                        Do
                            Dim KeyNam As String = trdIni.ReadLine
                            Dim KeyVal As String = trdIni.ReadLine
                            StySet.Add(KeyNam, KeyVal)
                        Loop Until trdIni.EndOfStream
                        trdIni.Close()
                    End Using
                    ' ImageMeth defaults to 1 when the file does not set it.
                    If StySet.ContainsKey("ImageMeth") = False Then
                        StySet.Add("ImageMeth", "1")
                    End If
                    tesRea.Close()
                End Using
            End If
        Catch ex As Exception
            ' Default to else settings
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "Error Reading File: " & ex.Message, True)
        End Try
        Return StySet

    End Function

    ''' <summary>
    ''' Overwrites FilNam with a Version/1.0 header pair, then each key and value on its own line,
    ''' the layout SettingsRead expects. Returns True only when every line was written and False
    ''' after an echoed error.
    ''' </summary>
    Public Function SettingsWrite(FilNam As String, DatDic As Dictionary(Of String, String))

        Dim WrtGud As Boolean = False
        Try
            Using WrtOut As New StreamWriter(FilNam)
                WrtOut.WriteLine("Version")
                WrtOut.WriteLine("1.0")
                For Each Sets As KeyValuePair(Of String, String) In DatDic
                    WrtOut.WriteLine(Sets.Key)
                    WrtOut.WriteLine(Sets.Value)
                Next
                WrtOut.Close()
                WrtGud = True
            End Using
        Catch ex As Exception
            SupExtEditor.EchoString(SupExtEditor.ActEdt, "Error Writing File: " & ex.Message, True)
        End Try
        Return WrtGud

    End Function

    ''' <summary>
    ''' For each drawing, a four-line script is written to CoreCons.scr in the temp folder and run
    ''' hidden by AcCoreConsole.exe from the engine path with /s. The script opens the drawing,
    ''' loads the support DLL, saves and quits. Drawings run one at a time because WaitForExit
    ''' blocks until each console ends.
    ''' </summary>
    Public Function UpdateNewSession(DwgLst As List(Of String)) As Dictionary(Of String, String)

        Dim ErrLst As New Dictionary(Of String, String)
        If DwgLst.Count > 0 Then

            Dim ExePth As String = SupExtEditor.EnginePath(SupExtEditor.ActEdt) & "AcCoreConsole.exe"
            Dim ScrPth As String = Path.GetTempPath & "CoreCons.scr"
            Dim DllPth As String = Path.Combine(My.Application.Info.DirectoryPath, "XLSUPP-AC" & AppNumSuf & ".dll")

            For Each DwgItm As String In DwgLst
                Dim ScpCmd As String = ""
                ScpCmd += "_.OPEN " & InQuotes(DwgItm, """") & vbCr
                ScpCmd += "_.NETLOAD " & InQuotes(DllPth, """") & vbCr
                ScpCmd += "_.QSAVE" & vbCr
                ScpCmd += "_.QUIT" & vbCr
                File.WriteAllText(ScrPth, ScpCmd)

                Using Proc As New Process()
                    Proc.StartInfo.UseShellExecute = False
                    Proc.StartInfo.CreateNoWindow = True
                    Proc.StartInfo.FileName = ExePth
                    Proc.StartInfo.Arguments = $"/s {InQuotes(ScrPth, """")}"
                    Proc.Start()
                    Proc.WaitForExit()

                    ' A .tmp file beside the drawing with the same base name, such as plan.tmp for
                    ' plan.dwg, is read as that drawing's error text, recorded under the drawing
                    ' path and deleted.
                    Dim ErrPth As String = Path.ChangeExtension(DwgItm, ".tmp")
                    If FileExists(ErrPth) Then
                        Dim ErrMsg As String = File.ReadAllText(ErrPth)
                        ErrLst.Add(DwgItm, ErrMsg)
                        File.Delete(ErrPth)
                    End If

                    ' Lets the host process pending window messages between drawings.
                    DoEvents()

                End Using
            Next
            ' The one script file is reused for every drawing and removed after the last. An empty
            ' list starts no process and returns an empty dictionary.
            File.Delete(ScrPth)
        End If

        Return ErrLst

    End Function

    ''' <summary>
    ''' Adds the major version to the minor divided by 100, then formats the sum to one decimal and
    ''' parses it back, so it compares against one-decimal limits such as VersionMax.
    ''' </summary>
    Public Function VersionNum() As Single

        Dim RelNum As Single = 0.0

        Dim MajNum As Integer = Application.Version.Major
        Dim MnrNum As Single = Application.Version.Minor * 0.01

        RelNum = MajNum + MnrNum

        Return CSng(RelNum.ToString("0.0"))

    End Function

    ''' <summary>
    ''' Returns the fixed limit 25.1; the editor argument is not consulted.
    ''' </summary>
    Public Function VersionMax(CurEdt As Editor) As Single

        Return 25.1

    End Function

    ''' <summary>
    ''' Versions up to and including the limit pass. A newer version shows a critical message box
    ''' titled with the product name and returns False.
    ''' </summary>
    Public Function VersionSupported() As Boolean

        If VersionNum() <= VersionMax(SupExtEditor.ActEdt) Then
            Return True
        Else
            MsgBox("Unsupported CAD Version", MsgBoxStyle.Critical, My.Application.Info.ProductName)
            Return False
        End If

    End Function

    ''' <summary>
    ''' FilLnk keeps the link as stored and FilAct holds the resolved path or URL. The five text
    ''' fields after them map to xdata slots, while InsNam, InsOid and OnlineDoc are filled only on
    ''' reading.
    ''' </summary>
    Public Structure LinkDataType
        Dim FilLnk As String
        Dim FilAct As String
        Dim LnkNam As String
        Dim LnkOpt As String
        Dim OrgDat As String
        Dim StyNam As String
        Dim SclFac As String
        Dim InsNam As String
        Dim InsOid As ObjectId
        Dim OnlineDoc As Boolean
    End Structure

End Module
