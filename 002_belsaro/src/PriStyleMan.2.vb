' Manages named style files kept as .XSF files in the application's Data folder, through the event
' handlers of a dialog. On load it lists the saved styles from FindStylesAll and, inside one
' transaction on the active database, fills four font style combos and four font layer combos with
' the drawing's style and layer names. Check box handlers enable or grey out the controls that
' depend on them. The delete and save buttons remove or write the .XSF file and keep the style
' list in step with it. Saving gathers the control values through GetControls, adds the radio
' button choices, and passes the dictionary to SettingsWrite.
Option Compare Binary
Option Explicit On
Option Infer On
Option Strict Off

Imports Autodesk.AutoCAD.DatabaseServices

Partial Public Class PriStyleMan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The font combos and colour text boxes come in sets of four, for normal, italic, bold and
    ''' bold italic, and the Load handler fills both combo sets with the same lists.
    ''' </summary>
    Public WithEvents FntOvrBoldItalic As System.Windows.Forms.ComboBox
    Public WithEvents Label29 As System.Windows.Forms.Label
    Public WithEvents FntLayNormal As System.Windows.Forms.ComboBox
    Public WithEvents FntLayItalic As System.Windows.Forms.ComboBox
    Public WithEvents FntLayBold As System.Windows.Forms.ComboBox
    Public WithEvents FntLayBoldItalic As System.Windows.Forms.ComboBox
    Public WithEvents FntColNormal As System.Windows.Forms.TextBox
    Public WithEvents FntColItalic As System.Windows.Forms.TextBox
    Public WithEvents FntColBold As System.Windows.Forms.TextBox
    Public WithEvents FntColBoldItalic As System.Windows.Forms.TextBox
    Public WithEvents Label30 As System.Windows.Forms.Label
    Public WithEvents Label31 As System.Windows.Forms.Label
    Public WithEvents LineOvrCol As System.Windows.Forms.TextBox
    Public WithEvents CellBord As System.Windows.Forms.CheckBox
    Public WithEvents FillData As System.Windows.Forms.CheckBox
    Public WithEvents ExcelGrid As System.Windows.Forms.CheckBox
    Public WithEvents FontProp As System.Windows.Forms.CheckBox
    Public WithEvents Label11 As System.Windows.Forms.Label
    ''' <summary>
    ''' ProcImages controls whether ImgCur and ImgMax can be used, through PrcImg_CheckedChanged.
    ''' </summary>
    Public WithEvents ProFrm As System.Windows.Forms.GroupBox
    Public WithEvents ProcShapes As System.Windows.Forms.CheckBox
    Public WithEvents ProcImages As System.Windows.Forms.CheckBox
    Public WithEvents ProcCharts As System.Windows.Forms.CheckBox
    Public WithEvents ProcControls As System.Windows.Forms.CheckBox
    Public WithEvents LayFrm As System.Windows.Forms.GroupBox
    Public WithEvents FillLayer As System.Windows.Forms.TextBox

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' Reads the drawing's layer names inside a transaction and lets the user pick one for
    ''' InsLayer. An empty layer list skips the prompt, and an empty return from SelectItem leaves
    ''' the current text unchanged. The transaction is committed on every path.
    ''' </summary>
    Private Sub InsSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsSelect.Click
        Using acTrans As Transaction = ActDbs.TransactionManager.StartTransaction
            Dim Lays As List(Of String) = LayerList(ActDbs, False)
            If Lays.Count > 0 Then
                Dim Targ As String = SelectItem("Select Layer", Lays, False)
                If Targ.Length > 0 Then
                    InsLayer.Text = Targ
                End If
            End If
            acTrans.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Unchecking greys out the eight hair, thin, medium and thick layer controls and paints the
    ''' four Poly ones in the form's colour. Checking enables them again, and setting BackColor to
    ''' Nothing returns the Poly boxes to their default colour.
    ''' </summary>
    Private Sub LayByLinWgt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LayByLinWgt.CheckedChanged
        If Not LayByLinWgt.Checked Then
            HeadHairLay.Enabled = False
            HeadThinLay.Enabled = False
            HeadMedLay.Enabled = False
            HeadThickLay.Enabled = False
            PolyHairLay.Enabled = False
            PolyThinLay.Enabled = False
            PolyMedLay.Enabled = False
            PolyThickLay.Enabled = False
            PolyHairLay.BackColor = BackColor
            PolyThinLay.BackColor = BackColor
            PolyMedLay.BackColor = BackColor
            PolyThickLay.BackColor = BackColor
        Else
            HeadHairLay.Enabled = True
            HeadThinLay.Enabled = True
            HeadMedLay.Enabled = True
            HeadThickLay.Enabled = True
            PolyHairLay.Enabled = True
            PolyThinLay.Enabled = True
            PolyMedLay.Enabled = True
            PolyThickLay.Enabled = True
            PolyHairLay.BackColor = Nothing
            PolyThinLay.BackColor = Nothing
            PolyMedLay.BackColor = Nothing
            PolyThickLay.BackColor = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Escape acts like the Cancel button and closes the dialog without saving.
    ''' </summary>
    Private Sub MainForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Close()
        End If
    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As EventArgs) Handles MyBase.Load
        If DarkTheme(ActEdt) Then SetDark(Me, AppUseBlu)
        'Get the styles
        Dim allist As List(Of String) = FindStylesAll("XSF")
        For Each item As String In allist
            StyLst.Items.Add(IO.Path.GetFileNameWithoutExtension(item))
        Next

        'Get various lists for combo boxes
        Using acTrans As Transaction = ActDbs.TransactionManager.StartTransaction
            ModelSpace(ActDbs, OpenMode.ForWrite)
            Dim StyList As List(Of String) = StyleList(ActDbs, False)
            ' The blank entry appended to each list lets a combo be set to no style or no layer.
            StyList.Add("")
            FntOvrNormal.Items.AddRange(StyList.ToArray)
            FntOvrBold.Items.AddRange(StyList.ToArray)
            FntOvrItalic.Items.AddRange(StyList.ToArray)
            FntOvrBoldItalic.Items.AddRange(StyList.ToArray)
            Dim LayList As List(Of String) = LayerList(ActDbs, False)
            LayList.Add("")
            FntLayNormal.Items.AddRange(LayList.ToArray)
            FntLayBold.Items.AddRange(LayList.ToArray)
            FntLayItalic.Items.AddRange(LayList.ToArray)
            FntLayBoldItalic.Items.AddRange(LayList.ToArray)
            acTrans.Commit()
        End Using
        StyLst.SelectedIndex = 0
        ' With KeyPreview on, the form receives key presses before its controls do, so the Escape
        ' handler works whichever control has focus.
        KeyPreview = True
        DoEvents()

    End Sub

    ''' <summary>
    ''' Each time the form becomes visible, its whole rectangle must fit inside the working area of
    ''' a single screen. For example, a form whose Left puts half of it past the right edge of the
    ''' only screen fails every check and is centred on its parent.
    ''' </summary>
    Private Sub MainForm_VisibleChanged(ByVal sender As System.Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            Dim isonscreen As Boolean = False
            For Each screen As Screen In screen.AllScreens
                If screen.WorkingArea.Contains(New Rectangle(Left, Top, Width, Height)) Then
                    isonscreen = True
                    Exit For
                End If
            Next
            If Not isonscreen Then Me.CenterToParent()
        End If
    End Sub

    ''' <summary>
    ''' The two radio buttons are usable only while images are processed. Their checked state is
    ''' kept when disabled.
    ''' </summary>
    Private Sub PrcImg_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProcImages.CheckedChanged
        ImgCur.Enabled = ProcImages.Checked
        ImgMax.Enabled = ProcImages.Checked
    End Sub

    ''' <summary>
    ''' Checking the bypass greys out the character and point inputs and their labels. Unchecking
    ''' restores them and their default back colour.
    ''' </summary>
    Private Sub ShiftBypass_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShiftBypass.CheckedChanged
        If ShiftBypass.Checked Then
            ShiftCharLabel.Enabled = False
            ShiftChars.Enabled = False
            ShiftChars.BackColor = BackColor
            ShiftPntLabel.Enabled = False
            ShiftPnts.Enabled = False
            ShiftPnts.BackColor = BackColor
        Else
            ShiftCharLabel.Enabled = True
            ShiftChars.Enabled = True
            ShiftChars.BackColor = Nothing
            ShiftPntLabel.Enabled = True
            ShiftPnts.Enabled = True
            ShiftPnts.BackColor = Nothing
        End If
    End Sub


    Private Sub ShoHlp_Click(sender As Object, e As EventArgs) Handles ShoHlp.Click
        ShowHelp(ActEdt, "PriStyleMan")
    End Sub

    ''' <summary>
    ''' The name is lowered before it is compared with "!defaults", so every casing of that name is
    ''' refused. The file and its list entry are removed only when the file exists. A missing file
    ''' leaves the list and the controls as they are.
    ''' </summary>
    Private Sub StyKillExt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StyDel.Click
        If StyLst.Text.ToLower <> "!defaults" Then
            Dim cfgfile As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "Data", StyLst.Text & ".XSF")
            If IO.File.Exists(cfgfile) Then
                IO.File.Delete(cfgfile)
                StyLst.Items.Remove(StyLst.SelectedItem)
                ClearControls()
            End If
        Else
            MsgBox("Cannot Delete Default Style", MsgBoxStyle.Exclamation, Text)
        End If
    End Sub

    Private Sub StySaveExt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StySav.Click
        ' InputBox returns an empty string when cancelled, and after Trim that stops the save just
        ' as a blank name does.
        Dim stnam As String = InputBox("Enter the name to use for the external style file." & _
            "  Do not include an extension, the application will append its own.", "Save Style", _
            StyLst.Text).Trim()
        If stnam <> "" Then
            Dim GoodToGo As Boolean = True
            ' The file is "<name>.XSF", the extension that FindStylesAll and the delete and load checks use.
            Dim cfgfile As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "Data", stnam & ".XSF")
            If IO.File.Exists(cfgfile) Then
                ' GetAttr returns a bit mask, and And with vbReadOnly is non-zero only when the
                ' read-only bit is set. A read-only file blocks the save.
                If GetAttr(cfgfile) And vbReadOnly Then
                    MsgBox("Selected file exists and is read-only! ", MsgBoxStyle.Exclamation, Text)
                    GoodToGo = False
                End If
            End If
            If GoodToGo Then
                Dim settings As Dictionary(Of String, String) = GetControls()
                ' ImgCur stores "1" and ImgMax stores "2". With neither checked, the ImageMeth key
                ' is not added.
                If ImgCur.Checked Then
                    settings.Add("ImageMeth", "1")
                ElseIf ImgMax.Checked Then
                    settings.Add("ImageMeth", "2")
                End If
                ' DrawLinObj is assigned through the indexer, so it replaces any value GetControls
                ' already put there instead of adding a second key. With neither button checked,
                ' the value from GetControls stays.
                If DrawPoly.Checked Then
                    settings("DrawLinObj") = "1"
                ElseIf DrawLine.Checked Then
                    settings("DrawLinObj") = "2"
                End If
                If SettingsWrite(cfgfile, settings) = True Then
                    ' IsInit is True only while the name is added and the list text is set here,
                    ' and is cleared straight after.
                    IsInit = True
                    ' The Contains check avoids a duplicate entry when an existing style is
                    ' overwritten. Setting Text then selects the matching entry.
                    If Not StyLst.Items.Contains(stnam) Then StyLst.Items.Add(stnam)
                    StyLst.Text = stnam
                    IsInit = False
                End If
            End If
        End If
    End Sub
End Class
