' Manages running Excel processes from the drawing editor. Audit kills each Excel process that has
' no title or no main window and reports how many were killed. Display lists each Excel process as
' "{id} title", lets the user pick some, and closes then kills the chosen ones.
Imports System.Runtime.InteropServices
Imports Autodesk.AutoCAD.Runtime
Imports System.Diagnostics
Imports System.Windows
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry

Friend Module SecSessions

    Public Sub Audit()

        Dim TerCnt As Integer = 0

        ' An Excel process with no main window reports an empty title (Mono: "null", so the missing
        ' window is tested too). Any session found untitled is killed outright, and unsaved work is lost.
        For Each TmpPrc As Process In Process.GetProcessesByName("EXCEL")
            If IsInvalid(TmpPrc.MainWindowTitle) OrElse TmpPrc.MainWindowHandle = IntPtr.Zero Then
                EchoString(ActEdt, "DS> Terminating (" & CStr(TmpPrc.Id) & ")", True)
                TmpPrc.Kill()
                TerCnt += 1
            End If
        Next

        If TerCnt > 0 Then EchoString(ActEdt, "DS> Terminated (" & CStr(TerCnt) & ") Untitled Excel Sessions", True)

    End Sub

    Public Sub Display()

        Dim XlsPrc As New List(Of String)
        For Each TmpPrc As Process In Process.GetProcessesByName("EXCEL")
            XlsPrc.Add("{" & TmpPrc.Id.ToString & "} " & TmpPrc.MainWindowTitle)
        Next

        If XlsPrc.Count > 0 Then
            Dim SelRes As String = SelectItem("Select Sessions To Terminate", XlsPrc, True)
            If IsValid(SelRes) Then
                ' The selection comes back joined by "¦". Each entry keeps the listed form, so the
                ' id is read between the braces; for example, "{4120} Book1" gives 4120.
                Dim TrmCol As New List(Of String)(SelRes.Split("¦"c))
                For Each TmpTrm As String In TrmCol
                    Dim TrmPrc As Process = Process.GetProcessById(ToInteger(Extract(TmpTrm, "{", "}")))
                    ' CloseMainWindow only sends a close request, and Kill follows immediately
                    ' whatever the outcome.
                    TrmPrc.CloseMainWindow()
                    TrmPrc.Kill()
                Next
            End If
        Else
            MsgBox("No Running Sessions Detected", MsgBoxStyle.Information, "BELSARO")
        End If

    End Sub

End Module
