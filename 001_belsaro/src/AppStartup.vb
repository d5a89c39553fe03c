' Loads the BELSARO extension into AutoCAD. Initialize validates the license and throws to stop
' loading when validation fails. It then reads four registry switches under BELSARO\Defaults. When
' any switch is on, DocCreated is hooked so each new document runs CheckUpdate. When documents are
' already open at load, DelayedHookup runs at once. DelayedHookup does one-time setup (autoload
' registration, menu load, help file, AppUseBlu) guarded by CompletedDelayedHookup, and
' CheckUpdate calls it first, so whichever path runs first does that work; CheckUpdate then runs
' each enabled update on the active drawing.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.Runtime

Public Class AppStartup
    Implements IExtensionApplication

    ''' <summary>
    ''' Set True at the start of DelayedHookup so its registry, menu and help setup runs at most
    ''' once per session, even though Initialize and every CheckUpdate call it.
    ''' </summary>
    Private CompletedDelayedHookup As Boolean = False
    Private defaultListener As Diagnostics.DefaultTraceListener
    Private regObject As New SupExtRegister


    Public Sub Initialize() Implements IExtensionApplication.Initialize

        defaultListener = New System.Diagnostics.DefaultTraceListener
        Trace.Listeners.Add(defaultListener)

        defaultListener.WriteLine("DS: belsaro Initialize")

        ' Key Validation
        regObject.InitBELSAROProductInfo()
        ' When validation fails, the Throw below aborts Initialize, so no document handler is
        ' hooked and DelayedHookup never runs.
        If regObject.Validate(New AppAbout) Then
            defaultListener.WriteLine("DS: BELSARO Valid License, Serial (" & regObject.SerialNumber & ")")
            defaultListener.WriteLine(regObject.Status)
        Else
            defaultListener.WriteLine("DS: BELSARO No License, disabling application")
            System.Windows.Forms.MessageBox.Show("BELSARO application is disabled.")
            Throw New Autodesk.AutoCAD.Runtime.Exception(CType(503, ErrorStatus))
        End If

        ' Defaults Startup Check
        Dim UpdOpn As Boolean = CBool(RegGetValue("BELSARO", "Defaults", "UpdOpn", True))
        ' UpdXrf defaults to False while the other three switches default to True. With no stored
        ' settings, the drawing, annotation and property updates run but the xref update does not.
        Dim UpdXrf As Boolean = CBool(RegGetValue("BELSARO", "Defaults", "UpdXrf", False))

        Dim AnnUpd As Boolean = CBool(RegGetValue("BELSARO", "Defaults", "AnnUpd", True))
        Dim PrpUpd As Boolean = CBool(RegGetValue("BELSARO", "Defaults", "PrpUpd", True))

        ' Document Creation Detect
        If UpdOpn Or UpdXrf Or AnnUpd Or PrpUpd Then
            ' Hooked only when at least one update is enabled. With all four switches off,
            ' DelayedHookup runs only if documents exist at load, and nothing runs for later
            ' documents.
            AddHandler Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.DocumentCreated, AddressOf DocCreated
        End If

        ' Uptodate Check
        If Autodesk.AutoCAD.ApplicationServices.Core.Application.DocumentManager.Count > 0 Then
            defaultListener.WriteLine("DS: belsaro Initialize B")
            ' DocumentCreated does not fire for a document that is already open, so the one-time
            ' setup runs here. When no document is open, setup waits for the first DocCreated.
            DelayedHookup()
        End If

        defaultListener.WriteLine("DS: belsaro Initialize Done")

    End Sub

    Public Sub DocCreated(sender As Object, e As Autodesk.AutoCAD.ApplicationServices.DocumentCollectionEventArgs)

        defaultListener.WriteLine("DS: belsaro DocCreated")
        CheckUpdate()

    End Sub

    Public Sub Terminate() Implements IExtensionApplication.Terminate
    End Sub

    Public Sub DelayedHookup()

        Dim strMessage As String

        If CompletedDelayedHookup = False Then

            CompletedDelayedHookup = True
            defaultListener.WriteLine("DS: Completing delayed hookup")

            ' Autoloading registration section utilizing the programmed product assembly information
            Dim ProductPath As String = My.Application.Info.DirectoryPath & IO.Path.DirectorySeparatorChar
            Dim ProductName As String = My.Application.Info.Description
            Dim ProductDLL As String = ProductPath & My.Application.Info.AssemblyName & ".dll"

            Dim regKeyAploc As String = SupExtEditor.ProductKeyFull(SupExtEditor.ActEdt) & "\Applications\BELSARO"
            defaultListener.WriteLine("DS: belsaro DelayedHookup A1")
            ' Registration values are written only when Description is missing. Otherwise only a
            ' LOADER path that differs, compared ignoring case, is rewritten, so a moved assembly
            ' is picked up on the next load and the other values are kept.
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\" & regKeyAploc, "Description", Nothing) = Nothing Then
                defaultListener.WriteLine("DS: belsaro DelayedHookup A1B")
                Dim rkApp As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(regKeyAploc)
                rkApp.SetValue("DESCRIPTION", ProductName, Microsoft.Win32.RegistryValueKind.String)
                rkApp.SetValue("LOADER", ProductDLL, Microsoft.Win32.RegistryValueKind.String)
                rkApp.SetValue("LOADCTRLS", 2, Microsoft.Win32.RegistryValueKind.DWord)
                rkApp.SetValue("MANAGED", 1, Microsoft.Win32.RegistryValueKind.DWord)
                rkApp.Close()

                strMessage = vbCr & "*** BELSARO Registered for Autoloading ***" & vbCrLf
                defaultListener.WriteLine("DS: belsaro DelayedHookup A2")
                Application.DocumentManager.MdiActiveDocument.Editor.WriteMessage(strMessage)
            Else
                defaultListener.WriteLine("DS: belsaro DelayedHookup A1C")
                Dim regPath As Microsoft.Win32.RegistryKey = Nothing
                regPath = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(regKeyAploc)
                If regPath.GetValue("LOADER").ToString.ToUpper = ProductDLL.ToUpper = False Then  ' Probably a prior version
                    regPath.SetValue("LOADER", ProductDLL, Microsoft.Win32.RegistryValueKind.String)

                    strMessage = vbCr & "*** BELSARO Autoloading Registration Updated ***" & vbCrLf
                    defaultListener.WriteLine("DS: belsaro DelayedHookup A3")
                    Application.DocumentManager.MdiActiveDocument.Editor.WriteMessage(strMessage)
                End If
                regPath.Close()
            End If

            defaultListener.WriteLine("DS: belsaro DelayedHookup B")

            ' load ACAD mnu
            Dim ProductMenu As String = My.Application.Info.ProductName
            Dim GroupLoaded As Boolean = False

            Dim MnuExt As String
            ' Major version 17 loads the .cui menu file and any other version loads the .cuix
            ' file, both named after the product name in the assembly folder.
            If Autodesk.AutoCAD.ApplicationServices.Core.Application.Version.Major = 17 Then
                MnuExt = ".cui"
            Else
                MnuExt = ".cuix"
            End If

            ' MenuGroups is read late-bound through the COM application object. A group whose name
            ' equals the product name, ignoring case, counts as loaded, which keeps the partial
            ' menu from loading twice.
            For Each app As Object In Autodesk.AutoCAD.ApplicationServices.Application.AcadApplication.MenuGroups()
                If app.Name.ToUpper = ProductMenu.ToUpper Then
                    GroupLoaded = True
                    Exit For
                End If
            Next

            If GroupLoaded = False Then
                Application.LoadPartialMenu(ProductPath & ProductMenu & MnuExt)
            End If

            SupExtEditor.SetHelpFile(SupExtEditor.ActEdt, "BELSARO")

            Dim UpdOpn As Boolean = CBool(RegGetValue("BELSARO", "Defaults", "UpdOpn", True))
            Dim UpdXrf As Boolean = CBool(RegGetValue("BELSARO", "Defaults", "UpdXrf", False))
            Dim AnnUpd As Boolean = CBool(RegGetValue("BELSARO", "Defaults", "AnnUpd", True))
            Dim PrpUpd As Boolean = CBool(RegGetValue("BELSARO", "Defaults", "PrpUpd", True))

            ' AppUseBlu is set only when an update switch is on; otherwise it keeps its default of
            ' False. With a switch on, it is True for editor version 23.1 and later.
            If UpdOpn Or UpdXrf Or AnnUpd Or PrpUpd Then
                AppSupport.AppUseBlu = (SupExtEditor.VersionNum(SupExtEditor.ActEdt) >= 23.1)
            End If

            defaultListener.WriteLine("DS: belsaro DelayedHookup Completed")
            SupExtEditor.EchoString(SupExtEditor.ActEdt, vbCrLf & "DS> AlreMex BELSARO " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " (" & SupExtEditor.BitDepth(SupExtEditor.ActEdt).ToString & "bit) Loaded.", True)
        End If

    End Sub

    ''' <summary>
    ''' The registry switches are reread on every call, so a changed setting applies to the next
    ''' document without reloading. Enabled steps run in a fixed order: drawing, xrefs, annotations,
    ''' properties.
    ''' </summary>
    Private Sub CheckUpdate()

        ' Initial Fail Safe
        DelayedHookup()
        ' Required Block

        If Application.DocumentManager.MdiActiveDocument.Database IsNot Nothing Then

            ' General Process Collection
            Dim UpdOpn As Boolean = CBool(RegGetValue("BELSARO", "Defaults", "UpdOpn", True))

            If UpdOpn Then
                PriSupport.UpdateDrawing(True)
            End If

            ' XREF Loader Update
            Dim UpdXrf As Boolean = CBool(RegGetValue("BELSARO", "Defaults", "UpdXrf", False))
            If UpdXrf Then
                PriUpdXrefs.ProcessCollection()
            End If

            ' Annotation Update
            Dim AnnUpd As Boolean = CBool(RegGetValue("BELSARO", "Defaults", "AnnUpd", True))
            If AnnUpd Then
                SecAnnoLinkSupp.UpdateAll()
            End If

            ' Property Update
            Dim PrpUpd As Boolean = CBool(RegGetValue("BELSARO", "Defaults", "PrpUpd", True))
            If PrpUpd Then
                SecPropLinkSupp.UpdateAll()
            End If
        End If

    End Sub

End Class
