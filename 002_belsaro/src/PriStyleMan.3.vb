' Edits named drawing-style settings on a form, moving them between XSF settings files, a string
' dictionary and the form's controls. Choosing a style in the list finds its file, reads it into a
' dictionary and pushes every value onto the controls through SetControls; GetControls builds a
' dictionary with the same keys from the controls, so one can be fed back through the other.
' ClearControls puts the fixed defaults back. The two pick buttons hide the form, ask the active
' AutoCAD editor for a positive distance and write it into the wrap fields before showing the form
' again.
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Geometry
Imports System.IO

Partial Public Class PriStyleMan
    Inherits System.Windows.Forms.Form

    Private Sub StyLst_SelectedIndexChanged(sender As Object, e As EventArgs) Handles StyLst.SelectedIndexChanged

        ' Nothing loads while IsInit is true or the list shows no style name, so only a real
        ' selection touches the controls.
        If Not IsInit AndAlso StyLst.Text <> "" Then
            Dim fnam As String
            Dim setdic As Dictionary(Of String, String)
            'Read style settings file
            fnam = AppSupport.FindStyleByName(StyLst.Text, "XSF")
            ' An empty path from the lookup skips everything below, leaving the controls, buttons
            ' and status label as they were.
            If fnam <> "" Then
                ' The order matters: SetControls fills every control first, then the two Select
                ' blocks below may override the radio buttons from the ImageMeth and DrawLinObj
                ' values.
                setdic = AppSupport.SettingsRead(fnam)
                'Set form controls
                SetControls(setdic)
                'Set radio buttons
                Select Case setdic("ImageMeth")
                    ' The dictionary string is converted for comparison with the integer cases, so
                    ' "1" picks the first button and "2" the second; any other value leaves the
                    ' buttons as SetControls set them.
                    Case 1
                        ImgCur.Checked = True
                    Case 2
                        ImgMax.Checked = True
                End Select
                ' DrawLinObj uses the same encoding GetControls writes, "1" for polylines and "2"
                ' for lines.
                Select Case setdic("DrawLinObj")
                    Case 1
                        DrawPoly.Checked = True
                    Case 2
                        DrawLine.Checked = True
                End Select
                'If not user style then disable save and delete buttons
                If Not System.IO.File.Exists(System.IO.Path.Combine(My.Application.Info.DirectoryPath, "Data", StyLst.Text & ".XSF")) Then
                    ' A style counts as editable only if a file with its name and the XSF
                    ' extension sits in the Data folder under the application directory. A style
                    ' the lookup found elsewhere can still be loaded but not saved or deleted.
                    StySav.Enabled = False
                    StyDel.Enabled = False
                Else
                    StySav.Enabled = True
                    StyDel.Enabled = True
                End If
                'Set status label
                StaLab.Text = fnam
            End If
        End If
    End Sub

    Private Sub WrapCols_CheckedChanged(sender As Object, e As EventArgs) Handles WrapCols.CheckedChanged

        ' Unchecking greys the wrap inputs by giving them the form's background. Checking restores
        ' the style list's background as the normal input colour.
        If WrapCols.Checked = False Then
            WrapDistLbl.Enabled = False
            WrapDist.Enabled = False
            WrapDist.BackColor = Me.BackColor
            WrapDistPick.Enabled = False
            WrapGapLbl.Enabled = False
            WrapGap.Enabled = False
            WrapGap.BackColor = Me.BackColor
            WrapGapPick.Enabled = False
        Else
            WrapDistLbl.Enabled = True
            WrapDist.Enabled = True
            WrapDist.BackColor = StyLst.BackColor
            WrapDistPick.Enabled = True
            WrapGapLbl.Enabled = True
            WrapGap.Enabled = True
            WrapGap.BackColor = StyLst.BackColor
            WrapGapPick.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Hides the form so the user can type a distance or pick two points in the drawing. The
    ''' options reject zero and negative values. Only an OK result changes WrapDist, so a cancel
    ''' keeps the old text. The form is shown again on every path.
    ''' </summary>
    Private Sub WrapDistPick_Click(sender As Object, e As EventArgs) Handles WrapDistPick.Click

        Dim wd As PromptDistanceOptions
        Dim wr As PromptDoubleResult
        'Hide window
        SupExtEditor.FormHide(SupExtEditor.ActEdt(), Me, False)
        'Prompt for wrap column width
        wd = New PromptDistanceOptions(vbCrLf & "DS> Wrap Column Height:")
        wd.AllowZero = False
        wd.AllowNegative = False
        wr = SupExtEditor.ActEdt().GetDistance(wd)
        If wr.Status = PromptStatus.OK Then
            ' Four fixed decimals, e.g. a picked distance of 2.5 becomes "2.5000".
            WrapDist.Text = wr.Value.ToString("0.0000")
        End If
        'Restore window
        SupExtEditor.FormShow(SupExtEditor.ActEdt(), Me, False)

    End Sub

    ''' <summary>
    ''' Same flow as the wrap distance pick, writing the result into WrapGap instead.
    ''' </summary>
    Private Sub WrapGapPick_Click(sender As Object, e As EventArgs) Handles WrapGapPick.Click

        Dim wd As PromptDistanceOptions
        Dim wr As PromptDoubleResult
        'Hide window
        SupExtEditor.FormHide(SupExtEditor.ActEdt(), Me, False)
        'Prompt for wrap gap distance
        wd = New PromptDistanceOptions(vbCrLf & "DS> Wrap Gap Distance:")
        wd.AllowZero = False
        wd.AllowNegative = False
        wr = SupExtEditor.ActEdt().GetDistance(wd)
        If wr.Status = PromptStatus.OK Then
            WrapGap.Text = wr.Value.ToString("0.0000")
        End If
        'Restore window
        SupExtEditor.FormShow(SupExtEditor.ActEdt(), Me, False)

    End Sub

    ''' <summary>
    ''' Resets every control to its fixed default. Setting WrapCols to False raises its
    ''' CheckedChanged handler if it was checked, which greys the wrap fields.
    ''' </summary>
    Private Sub ClearControls()

        'Location
        InsLayer.Text = ""
        'Fill Defaults
        FillLayer.Text = ""
        FillOvrCol.Text = "7"
        FillByLayer.Checked = False
        'Line Defaults
        LineLayer.Text = ""
        LineOvrCol.Text = "7"
        LineByLayer.Checked = False
        'Text Defaults
        TextLayer.Text = ""
        TextOvrCol.Text = "7"
        TextByLayer.Checked = False
        'Font Override List
        FntOvrNormal.Text = ""
        FntLayNormal.Text = ""
        FntColNormal.Text = ""
        FntOvrItalic.Text = ""
        FntLayItalic.Text = ""
        FntColItalic.Text = ""
        FntOvrBold.Text = ""
        FntLayBold.Text = ""
        FntColBold.Text = ""
        FntOvrBoldItalic.Text = ""
        FntLayBoldItalic.Text = ""
        FntColBoldItalic.Text = ""
        'Strings and coords
        ShiftBypass.Checked = False
        ' ShiftChars and ShiftPnts hold free text here. Nothing in this form parses them.
        ShiftChars.Text = "( )"
        ShiftPnts.Text = "2"
        PntScale.Text = "1.00"
        FntScale.Text = "0.65"
        FntPadPt.Text = "3"
        BkgdColor.Text = ""
        BordWidth.Text = ""
        WrapCols.Checked = False
        ' These defaults are not in the four-decimal form the pick buttons write, so both formats
        ' can reach a settings file.
        WrapDist.Text = "10.10"
        WrapGap.Text = "0.75"
        'Column and parameters
        FontProp.Checked = True
        CellBord.Checked = True
        FillData.Checked = True
        ExcelGrid.Checked = False
        'Controls
        ProcShapes.Checked = True
        ProcImages.Checked = True
        ProcCharts.Checked = True
        ProcControls.Checked = True
        'Image processing method
        ImgCur.Checked = True
        ImgMax.Checked = False
        'Line object draw method
        DrawLine.Checked = False
        DrawPoly.Checked = True
        'Line weight factors
        PolyThinFac.Text = "0.2"
        PolyMedFac.Text = "0.6"
        PolyThickFac.Text = "1.2"
        'Layer by line weight
        LayByLinWgt.Checked = False
        PolyHairLay.Text = "xlHairline"
        PolyThinLay.Text = "xlThin"
        PolyMedLay.Text = "xlMedium"
        PolyThickLay.Text = "xlThick"

    End Sub

    ''' <summary>
    ''' Check boxes become the strings "True" or "False" through IIf. The two line-draw radio
    ''' buttons collapse into one DrawLinObj key, "2" when DrawLine is checked and "1" otherwise.
    ''' The image buttons are stored as separate ImgCur and ImgMax flags. Every key here is one that
    ''' SetControls reads.
    ''' </summary>
    Private Function GetControls() As Dictionary(Of String, String)
        'Create dictionary from form controls
        Dim retdic As Dictionary(Of String, String)

        'Create new dictionary
        retdic = New Dictionary(Of String, String) From {
            {"InsLayer", InsLayer.Text}, {"FillLayer", FillLayer.Text}, {"FillOvrCol", FillOvrCol.Text}, {"FillByLayer", IIf(FillByLayer.Checked = True, "True", "False")},
            {"LineLayer", LineLayer.Text}, {"LineOvrCol", LineOvrCol.Text}, {"LineByLayer", IIf(LineByLayer.Checked = True, "True", "False")},
            {"TextLayer", TextLayer.Text}, {"TextOvrCol", TextOvrCol.Text}, {"TextByLayer", IIf(TextByLayer.Checked = True, "True", "False")},
            {"FntOvrNormal", FntOvrNormal.Text}, {"FntLayNormal", FntLayNormal.Text}, {"FntColNormal", FntColNormal.Text},
            {"FntOvrItalic", FntOvrItalic.Text}, {"FntLayItalic", FntLayItalic.Text}, {"FntColItalic", FntColItalic.Text},
            {"FntOvrBold", FntOvrBold.Text}, {"FntLayBold", FntLayBold.Text}, {"FntColBold", FntColBold.Text},
            {"FntOvrBoldItalic", FntOvrBoldItalic.Text}, {"FntLayBoldItalic", FntLayBoldItalic.Text}, {"FntColBoldItalic", FntColBoldItalic.Text},
            {"ShiftBypass", IIf(ShiftBypass.Checked = True, "True", "False")}, {"ShiftChars", ShiftChars.Text}, {"ShiftPnts", ShiftPnts.Text},
            {"PntScale", PntScale.Text}, {"FntScale", FntScale.Text}, {"FntPadPt", FntPadPt.Text},
            {"BkgdColor", BkgdColor.Text}, {"BordWidth", BordWidth.Text}, {"WrapCols", IIf(WrapCols.Checked = True, "True", "False")},
            {"WrapDist", WrapDist.Text}, {"WrapGap", WrapGap.Text}, {"FontProp", IIf(FontProp.Checked = True, "True", "False")},
            {"CellBord", IIf(CellBord.Checked = True, "True", "False")}, {"FillData", IIf(FillData.Checked = True, "True", "False")}, {"ExcelGrid", IIf(ExcelGrid.Checked = True, "True", "False")},
            {"ProcShapes", IIf(ProcShapes.Checked = True, "True", "False")}, {"ProcImages", IIf(ProcImages.Checked = True, "True", "False")},
            {"ProcCharts", IIf(ProcCharts.Checked = True, "True", "False")}, {"ProcControls", IIf(ProcControls.Checked = True, "True", "False")},
            {"ImgCur", IIf(ImgCur.Checked = True, "True", "False")}, {"ImgMax", IIf(ImgMax.Checked = True, "True", "False")}, {"DrawLinObj", IIf(DrawLine.Checked = True, "2", "1")},
            {"PolyThinFac", PolyThinFac.Text}, {"PolyMedFac", PolyMedFac.Text},
            {"PolyThickFac", PolyThickFac.Text}, {"LayByLinWgt", IIf(LayByLinWgt.Checked = True, "True", "False")},
            {"PolyHairLay", PolyHairLay.Text}, {"PolyThinLay", PolyThinLay.Text},
            {"PolyMedLay", PolyMedLay.Text}, {"PolyThickLay", PolyThickLay.Text}
        }
        'Return
        Return retdic

    End Function

    ''' <summary>
    ''' Indexes the dictionary directly, so any missing key except ImgCur and ImgMax raises
    ''' KeyNotFoundException partway through. That leaves the controls half updated.
    ''' </summary>
    Private Sub SetControls(setdic As Dictionary(Of String, String))
        'Set form controls from dictionary
        'Location
        InsLayer.Text = setdic("InsLayer")
        'Fill Defaults
        FillLayer.Text = setdic("FillLayer")
        FillOvrCol.Text = setdic("FillOvrCol")
        ' A check box is ticked only when the stored text equals "True". Any other text, including
        ' empty, unticks it.
        FillByLayer.Checked = IIf(setdic("FillByLayer") = "True", True, False)
        'Line Defaults
        LineLayer.Text = setdic("LineLayer")
        LineOvrCol.Text = setdic("LineOvrCol")
        LineByLayer.Checked = IIf(setdic("LineByLayer") = "True", True, False)
        'Text Defaults
        TextLayer.Text = setdic("TextLayer")
        TextOvrCol.Text = setdic("TextOvrCol")
        TextByLayer.Checked = IIf(setdic("TextByLayer") = "True", True, False)
        'Font Override List
        FntOvrNormal.Text = setdic("FntOvrNormal")
        FntLayNormal.Text = setdic("FntLayNormal")
        FntColNormal.Text = setdic("FntColNormal")
        FntOvrItalic.Text = setdic("FntOvrItalic")
        FntLayItalic.Text = setdic("FntLayItalic")
        FntColItalic.Text = setdic("FntColItalic")
        FntOvrBold.Text = setdic("FntOvrBold")
        FntLayBold.Text = setdic("FntLayBold")
        FntColBold.Text = setdic("FntColBold")
        FntOvrBoldItalic.Text = setdic("FntOvrBoldItalic")
        FntLayBoldItalic.Text = setdic("FntLayBoldItalic")
        FntColBoldItalic.Text = setdic("FntColBoldItalic")
        'Strings and coords
        ShiftBypass.Checked = IIf(setdic("ShiftBypass") = "True", True, False)
        ShiftChars.Text = setdic("ShiftChars")
        ShiftPnts.Text = setdic("ShiftPnts")
        PntScale.Text = setdic("PntScale")
        FntScale.Text = setdic("FntScale")
        FntPadPt.Text = setdic("FntPadPt")
        BkgdColor.Text = setdic("BkgdColor")
        BordWidth.Text = setdic("BordWidth")
        ' Changing WrapCols here raises its CheckedChanged handler, so the wrap inputs are enabled
        ' or greyed to match the loaded file.
        WrapCols.Checked = IIf(setdic("WrapCols") = "True", True, False)
        WrapDist.Text = setdic("WrapDist")
        WrapGap.Text = setdic("WrapGap")
        'Column and parameters
        FontProp.Checked = IIf(setdic("FontProp") = "True", True, False)
        CellBord.Checked = IIf(setdic("CellBord") = "True", True, False)
        FillData.Checked = IIf(setdic("FillData") = "True", True, False)
        ExcelGrid.Checked = IIf(setdic("ExcelGrid") = "True", True, False)
        'Controls
        ProcShapes.Checked = IIf(setdic("ProcShapes") = "True", True, False)
        ProcCharts.Checked = IIf(setdic("ProcCharts") = "True", True, False)
        ProcControls.Checked = IIf(setdic("ProcControls") = "True", True, False)
        ProcImages.Checked = IIf(setdic("ProcImages") = "True", True, False)
        'Image processing method
        If setdic.ContainsKey("ImgCur") Then ImgCur.Checked = IIf(setdic("ImgCur") = "True", True, False)
        If setdic.ContainsKey("ImgMax") Then ImgMax.Checked = IIf(setdic("ImgMax") = "True", True, False)
        'Line object draw method
        DrawLine.Checked = IIf(setdic("DrawLinObj") = "2", True, False)
        DrawPoly.Checked = IIf(setdic("DrawLinObj") = "1", True, False)
        'Line weight factors
        PolyThinFac.Text = setdic("PolyThinFac")
        PolyMedFac.Text = setdic("PolyMedFac")
        PolyThickFac.Text = setdic("PolyThickFac")
        'Layer by line weight
        LayByLinWgt.Checked = IIf(setdic("LayByLinWgt") = "True", True, False)
        PolyHairLay.Text = setdic("PolyHairLay")
        PolyThinLay.Text = setdic("PolyThinLay")
        PolyMedLay.Text = setdic("PolyMedLay")
        PolyThickLay.Text = setdic("PolyThickLay")

    End Sub

End Class
