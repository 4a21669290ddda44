' Builds a formatted report in the rich text box rtbx_Clipboard, one section per button click, and
' appends each new section after whatever the box already holds, so the order of clicks sets the
' order of sections. Each handler writes a bold heading. It then adds the section body: a grid
' turned into RTF by GridToRtf and inserted by AppendRtf, a chart copied as a bitmap through the
' system clipboard and pasted, or the text of labels, text boxes and buttons. Each section ends
' with the shared tbx_Notes text and blank lines.
Option Explicit On
Option Strict On
Option Compare Binary

Imports System.Drawing.Printing

Imports ZooRiskLibrary

Partial Friend NotInheritable Class SingleSpeciesForm
    Inherits System.Windows.Forms.Form
    Implements IGraph, IProgressBar

    ''' <summary>
    ''' Copies the included-individuals grid. It then lists the individuals that GetMKListsForCC
    ''' reports as excluded from MK calculations and breeding, either because they are older than
    ''' the oldest breeding age class or because they fall below the percent-known cut off.
    ''' </summary>
    Private Sub btn_IncludedCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_IncludedCC.Click

        ' The font is set through SelectionFont just before the append it is meant to govern,
        ' because AppendText puts the new text at the current end selection; the heading is bold
        ' and the body lines after it switch back to RegularFont.
        rtbx_Clipboard.SelectionFont = BoldFont : rtbx_Clipboard.AppendText("Included Individuals Table" & vbCrLf)

        ' GridToRtf turns the grid's contents into an RTF fragment and AppendRtf inserts it at the
        ' end of the box, so the table keeps its layout, which AppendText alone could not do.
        AppendRtf(GridToRtf(dg_Included), rtbx_Clipboard)

        ' A line break after the table keeps the text that follows from running onto the table's
        ' last line.
        rtbx_Clipboard.AppendText(vbCrLf)

        ' Both lists are created fresh on each click, so individuals from an earlier copy never
        ' carry over into this one.
        Dim al_TooOldToBreed As New ArrayList
        Dim al_BelowKIThreshold As New ArrayList
        ' GetMKListsForCC fills the two lists passed to it; the first collects individuals above
        ' the oldest breeding age class and the second those below the known-ancestry cut off,
        ' matching the two captions used below.
        GetMKListsForCC(al_TooOldToBreed, al_BelowKIThreshold)
        ' ToCommaSeparatedString joins each list into one line, so for example a list holding
        ' three studbook numbers prints as those three numbers separated by commas after its
        ' caption.
        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText("Also not included in MK calculations and not allowed to breed:" & vbCrLf & "Individuals that are above the oldest breeding age class: " & ToCommaSeparatedString(al_TooOldToBreed) & vbCrLf & "Individuals that are below % known cut off: " & ToCommaSeparatedString(al_BelowKIThreshold) & vbCrLf & vbCrLf)

        ' Every section ends with the current text of the single tbx_Notes box, so the notes
        ' copied are whatever that box holds at the moment of the click.
        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText("Included/Excluded Individuals Notes: " & tbx_Notes.Text & vbCrLf)

        ' Two blank lines close each section and separate it from the next one appended.
        rtbx_Clipboard.AppendText(vbCrLf & vbCrLf)

    End Sub
    ''' <summary>
    ''' Copies the excluded-individuals grid in the same heading, table, notes pattern, without the
    ''' extra MK lists that the included table adds.
    ''' </summary>
    Private Sub btn_ExcludedCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ExcludedCC.Click

        rtbx_Clipboard.SelectionFont = BoldFont : rtbx_Clipboard.AppendText("Excluded Individuals Table" & vbCrLf)

        AppendRtf(GridToRtf(dg_Excluded), rtbx_Clipboard)

        rtbx_Clipboard.AppendText(vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText("Included/Excluded Individuals Table Notes: " & tbx_Notes.Text & vbCrLf)

        rtbx_Clipboard.AppendText(vbCrLf & vbCrLf)

    End Sub
    ''' <summary>
    ''' Copies the grid of individuals whose age is unknown.
    ''' </summary>
    Private Sub btn_UnknownAgeCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_UnknownAgeCC.Click

        rtbx_Clipboard.SelectionFont = BoldFont : rtbx_Clipboard.AppendText("Individuals with Unknown Age Table" & vbCrLf)

        AppendRtf(GridToRtf(dg_UnknownAge), rtbx_Clipboard)

        rtbx_Clipboard.AppendText(vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText("Individuals with Unknown Age Notes: " & tbx_Notes.Text & vbCrLf)

        rtbx_Clipboard.AppendText(vbCrLf & vbCrLf)

    End Sub
    ''' <summary>
    ''' Copies the grid of individuals whose sex is unknown.
    ''' </summary>
    Private Sub btn_UnknownSexCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_UnknownSexCC.Click

        rtbx_Clipboard.SelectionFont = BoldFont : rtbx_Clipboard.AppendText("Individuals with Unknown Sex Table" & vbCrLf)

        AppendRtf(GridToRtf(dg_UnknownSex), rtbx_Clipboard)

        rtbx_Clipboard.AppendText(vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText("Individuals with Unknown Sex Notes: " & tbx_Notes.Text & vbCrLf)

        rtbx_Clipboard.AppendText(vbCrLf & vbCrLf)

    End Sub

    ''' <summary>
    ''' Copies the actual (observed) male data grid; its notes caption is the same one that the
    ''' model male table uses.
    ''' </summary>
    Private Sub btn_ActualMaleDataCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ActualMaleDataCC.Click

        rtbx_Clipboard.SelectionFont = BoldFont : rtbx_Clipboard.AppendText("Actual Male Data Table" & vbCrLf)

        AppendRtf(GridToRtf(dg_ActualMaleData), rtbx_Clipboard)

        rtbx_Clipboard.AppendText(vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText("Male Data Notes: " & tbx_Notes.Text & vbCrLf)

        rtbx_Clipboard.AppendText(vbCrLf & vbCrLf)

    End Sub
    ''' <summary>
    ''' Copies the model male data grid.
    ''' </summary>
    Private Sub btn_ModelMaleDataCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ModelMaleDataCC.Click

        rtbx_Clipboard.SelectionFont = BoldFont : rtbx_Clipboard.AppendText("Model Male Data Table" & vbCrLf)

        AppendRtf(GridToRtf(dg_ModelMaleData), rtbx_Clipboard)

        rtbx_Clipboard.AppendText(vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText("Male Data Notes: " & tbx_Notes.Text & vbCrLf)

        rtbx_Clipboard.AppendText(vbCrLf & vbCrLf)

    End Sub
    ''' <summary>
    ''' Copies the actual female data grid.
    ''' </summary>
    Private Sub btn_ActualFemaleDataCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ActualFemaleDataCC.Click

        rtbx_Clipboard.SelectionFont = BoldFont : rtbx_Clipboard.AppendText("Actual Female Data Table" & vbCrLf)

        AppendRtf(GridToRtf(dg_ActualFemaleData), rtbx_Clipboard)

        rtbx_Clipboard.AppendText(vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText("Female Data Notes: " & tbx_Notes.Text & vbCrLf)

        rtbx_Clipboard.AppendText(vbCrLf & vbCrLf)

    End Sub
    ''' <summary>
    ''' Copies the model female data grid.
    ''' </summary>
    Private Sub btn_ModelFemaleDataCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ModelFemaleDataCC.Click

        rtbx_Clipboard.SelectionFont = BoldFont : rtbx_Clipboard.AppendText("Model Female Data Table" & vbCrLf)

        AppendRtf(GridToRtf(dg_ModelFemaleData), rtbx_Clipboard)

        rtbx_Clipboard.AppendText(vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText("Female Data Notes: " & tbx_Notes.Text & vbCrLf)

        rtbx_Clipboard.AppendText(vbCrLf & vbCrLf)

    End Sub

    ''' <summary>
    ''' Copies the actual annual offspring grid.
    ''' </summary>
    Private Sub btn_ActualOffspringCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ActualOffspringCC.Click

        rtbx_Clipboard.SelectionFont = BoldFont : rtbx_Clipboard.AppendText("Actual Annual Number of Offspring Table" & vbCrLf)

        AppendRtf(GridToRtf(dg_ActualOffspring), rtbx_Clipboard)

        rtbx_Clipboard.AppendText(vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText("Annual Number of Offspring Notes: " & tbx_Notes.Text & vbCrLf)

        rtbx_Clipboard.AppendText(vbCrLf & vbCrLf)

    End Sub
    ''' <summary>
    ''' Copies the model annual offspring grid.
    ''' </summary>
    Private Sub btn_ModelOffspringCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ModelOffspringCC.Click

        rtbx_Clipboard.SelectionFont = BoldFont : rtbx_Clipboard.AppendText("Model Annual Number of Offspring Table" & vbCrLf)

        AppendRtf(GridToRtf(dg_ModelOffspring), rtbx_Clipboard)

        rtbx_Clipboard.AppendText(vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText("Annual Number of Offspring Notes: " & tbx_Notes.Text & vbCrLf)

        rtbx_Clipboard.AppendText(vbCrLf & vbCrLf)

    End Sub

    ''' <summary>
    ''' Copies the offspring chart as a picture rather than as a table, which replaces anything the
    ''' user had on the system clipboard.
    ''' </summary>
    Private Sub btn_OffspringCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OffspringCC.Click

        rtbx_Clipboard.SelectionFont = BoldFont : rtbx_Clipboard.AppendText("Annual Number of Offspring Chart" & vbCrLf & vbCrLf)

        ' Export with only a format argument places the chart bitmap on the system clipboard, and
        ' the Paste below depends on it being there.
        ch_Offspring.Export(SoftwareFX.ChartFX.FileFormat.Bitmap)

        ' Paste inserts the clipboard image at the selection, which the preceding AppendText has
        ' left at the end of the text, so the picture lands right under the heading.
        rtbx_Clipboard.Paste() : rtbx_Clipboard.AppendText(vbCrLf & vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText("Annual Number of Offspring Notes: " & tbx_Notes.Text & vbCrLf)

        rtbx_Clipboard.AppendText(vbCrLf & vbCrLf)

    End Sub

    ''' <summary>
    ''' Copies the age pyramid values as a table; the handler below copies the same data as a chart
    ''' image.
    ''' </summary>
    Private Sub btn_AgePyramidGridCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_AgePyramidGridCC.Click

        rtbx_Clipboard.SelectionFont = BoldFont : rtbx_Clipboard.AppendText("Age Pyramid Table" & vbCrLf)

        AppendRtf(GridToRtf(dg_AgePyramid), rtbx_Clipboard)

        rtbx_Clipboard.AppendText(vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText("Age Pyramid Notes: " & tbx_Notes.Text & vbCrLf)

        rtbx_Clipboard.AppendText(vbCrLf & vbCrLf)

    End Sub
    ''' <summary>
    ''' Copies the age pyramid chart by exporting it to the system clipboard and pasting it, the
    ''' same sequence the offspring chart uses.
    ''' </summary>
    Private Sub btn_AgePyramidChartCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_AgePyramidChartCC.Click

        rtbx_Clipboard.SelectionFont = BoldFont : rtbx_Clipboard.AppendText("Age Pyramid Chart" & vbCrLf & vbCrLf)

        ch_AgePyramid.Export(SoftwareFX.ChartFX.FileFormat.Bitmap)

        rtbx_Clipboard.Paste() : rtbx_Clipboard.AppendText(vbCrLf & vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText("Age Pyramid Notes: " & tbx_Notes.Text & vbCrLf)

        rtbx_Clipboard.AppendText(vbCrLf & vbCrLf)

    End Sub

    ''' <summary>
    ''' Copies the observed birth sex ratio grid, followed by the chi-square text and the model
    ''' birth sex ratio, each under its own bold sub-heading.
    ''' </summary>
    Private Sub btn_BSRCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_BSRCC.Click

        rtbx_Clipboard.SelectionFont = BoldFont : rtbx_Clipboard.AppendText("Actual Birth Sex Ratio Table" & vbCrLf)

        AppendRtf(GridToRtf(dg_ActualBSR), rtbx_Clipboard)

        rtbx_Clipboard.AppendText(vbCrLf)

        ' The chi-square result and the model ratio are plain text boxes, so their text is
        ' appended directly rather than through GridToRtf.
        rtbx_Clipboard.SelectionFont = BoldFont : rtbx_Clipboard.AppendText("Chi-Square Test" & vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText(tbx_ChiSquare.Text & vbCrLf & vbCrLf)

        rtbx_Clipboard.SelectionFont = BoldFont : rtbx_Clipboard.AppendText("Model Birth Sex Ratio" & vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText(tbx_ModelBSR.Text & vbCrLf & vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText("BSR Notes: " & tbx_Notes.Text & vbCrLf)

        rtbx_Clipboard.AppendText(vbCrLf & vbCrLf)

    End Sub

    ''' <summary>
    ''' Writes the main parameters as name and value lines rather than as tables, then lists the
    ''' state of each model option.
    ''' </summary>
    Private Sub btn_MainParametersCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_MainParametersCC.Click

        rtbx_Clipboard.SelectionFont = BoldFont : rtbx_Clipboard.AppendText("Species Biology" & vbCrLf)

        ' Reads fixed cells, with column 0 as the label and column 1 as the value, and SafeString
        ' turns each cell into a string; only rows 0 to 2 are copied, so a fourth species biology
        ' row would not appear.
        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText(SafeString(dg_SpeciesBiology(0, 0)) & ": " & SafeString(dg_SpeciesBiology(0, 1)) & vbCrLf & SafeString(dg_SpeciesBiology(1, 0)) & ": " & SafeString(dg_SpeciesBiology(1, 1)) & vbCrLf & SafeString(dg_SpeciesBiology(2, 0)) & ": " & SafeString(dg_SpeciesBiology(2, 1)) & vbCrLf & vbCrLf)

        rtbx_Clipboard.SelectionFont = BoldFont : rtbx_Clipboard.AppendText("Model Settings" & vbCrLf)

        ' Model settings use rows 0 to 3 in the same label and value layout, giving four lines.
        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText(SafeString(dg_ModelSettings(0, 0)) & ": " & SafeString(dg_ModelSettings(0, 1)) & vbCrLf & SafeString(dg_ModelSettings(1, 0)) & ": " & SafeString(dg_ModelSettings(1, 1)) & vbCrLf & SafeString(dg_ModelSettings(2, 0)) & ": " & SafeString(dg_ModelSettings(2, 1)) & vbCrLf & SafeString(dg_ModelSettings(3, 0)) & ": " & SafeString(dg_ModelSettings(3, 1)) & vbCrLf & vbCrLf)

        rtbx_Clipboard.SelectionFont = BoldFont : rtbx_Clipboard.AppendText("Model Options" & vbCrLf)

        ' Each option's state is taken from the Text of its toggle button, so the report shows
        ' whatever caption that button currently displays.
        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText("Calculate Genetics: " & btn_MO_Genetics.Text & vbCrLf & "Calculate Age Pyramids: " & btn_MO_AP.Text & vbCrLf & "Calculate Standard Deviations: " & btn_MO_Stdev.Text & vbCrLf & "Impose Target Population Size: " & btn_MO_TPS.Text & vbCrLf & "Simulate Genetic Management: " & btn_MO_GM.Text & vbCrLf & "Simulate Import/Export Events: " & btn_MO_IE.Text & vbCrLf & "Simulate Catastrophe Events: " & btn_MO_Cat.Text & vbCrLf & "Impose Inbreeding Depression: " & btn_MO_ICE.Text & vbCrLf & vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText("Main Parameters Notes: " & tbx_Notes.Text & vbCrLf)

        rtbx_Clipboard.AppendText(vbCrLf & vbCrLf)

    End Sub

    ''' <summary>
    ''' Copies the target population size, the way it is imposed, and its stated basis.
    ''' </summary>
    Private Sub btn_TPSCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_TPSCC.Click

        rtbx_Clipboard.SelectionFont = BoldFont : rtbx_Clipboard.AppendText("Target Population Size" & vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText("TPS: " & tbx_TPS.Text & vbCrLf)

        ' The font is set once here because only one of the three branches below appends text.
        rtbx_Clipboard.SelectionFont = RegularFont
        ' Only the checked radio button's mode is written; if none is checked, no mode line
        ' appears at all.
        If rbtn_TPSHard.Checked Then
            rtbx_Clipboard.AppendText(rbtn_TPSHard.Text & vbCrLf)
        ElseIf rbtn_TPSYears.Checked Then
            ' In years mode the line joins the radio caption, the number of years typed and the
            ' unit label; for example, a caption followed by 5 and the label's text.
            rtbx_Clipboard.AppendText(rbtn_TPSYears.Text & " " & tbx_TPSYears.Text & " " & lbl_TPSYears.Text & vbCrLf)
        ElseIf rbtn_TPSBirths.Checked Then
            ' Births mode builds its line the same way from the births box and its label.
            rtbx_Clipboard.AppendText(rbtn_TPSBirths.Text & " " & tbx_TPSBirths.Text & " " & lbl_TPSBirths.Text & vbCrLf)
        End If

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText("Basis for the TPS:" & tbx_TPSBasis.Text & vbCrLf & vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText("TPS Notes: " & tbx_Notes.Text & vbCrLf)

        rtbx_Clipboard.AppendText(vbCrLf & vbCrLf)

    End Sub

    ''' <summary>
    ''' Copies the genetic management panel from its labels, input boxes and buttons, in the order
    ''' they appear in the code below.
    ''' </summary>
    Private Sub btn_GeneticManagementCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_GeneticManagementCC.Click

        rtbx_Clipboard.SelectionFont = BoldFont : rtbx_Clipboard.AppendText("Genetic Management" & vbCrLf & vbCrLf)

        ' The four population-level labels go first, one per line.
        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText(lbl_GM_PopMK.Text & vbCrLf & lbl_GM_PopGD.Text & vbCrLf & lbl_GM_PopKI.Text & vbCrLf & lbl_GM_PopICE.Text & vbCrLf & vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText(tbx_GMInfo.Text & vbCrLf & vbCrLf)

        ' Each block pairs a label, plus its input box where there is one, with the caption of the
        ' button that follows it, so the button's current text records the chosen setting.
        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText(lbl_GM_MK.Text & vbCrLf & btn_GM_MK.Text & vbCrLf & vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText(lbl_GM_KI.Text & tbx_GM_KI.Text & vbCrLf & btn_GM_KI.Text & vbCrLf & vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText(lbl_GM_ICE.Text & tbx_GM_ICE.Text & vbCrLf & btn_GM_ICE.Text & vbCrLf & vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText(lbl_GM_PopMK2.Text & vbCrLf & btn_GM_PopMK.Text & vbCrLf & vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText("Genetic Management Notes: " & tbx_Notes.Text & vbCrLf)

        rtbx_Clipboard.AppendText(vbCrLf & vbCrLf)

    End Sub

    ''' <summary>
    ''' Copies the imports and exports grid.
    ''' </summary>
    Private Sub btn_ImportExportCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ImportExportCC.Click

        rtbx_Clipboard.SelectionFont = BoldFont : rtbx_Clipboard.AppendText("Imports and Exports Table" & vbCrLf)

        AppendRtf(GridToRtf(dg_ImportExport), rtbx_Clipboard)

        rtbx_Clipboard.AppendText(vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText("Imports and Exports Notes: " & tbx_Notes.Text & vbCrLf)

        rtbx_Clipboard.AppendText(vbCrLf & vbCrLf)

    End Sub

    ''' <summary>
    ''' Copies the catastrophes grid.
    ''' </summary>
    Private Sub btn_CatastrophesCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_CatastrophesCC.Click

        rtbx_Clipboard.SelectionFont = BoldFont : rtbx_Clipboard.AppendText("Catastrophes Table" & vbCrLf)

        AppendRtf(GridToRtf(dg_Catastrophes), rtbx_Clipboard)

        rtbx_Clipboard.AppendText(vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText("Catastrophes Notes: " & tbx_Notes.Text & vbCrLf)

        rtbx_Clipboard.AppendText(vbCrLf & vbCrLf)

    End Sub

    ''' <summary>
    ''' Copies the inbreeding depression grid.
    ''' </summary>
    Private Sub btn_InbreedingCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_InbreedingCC.Click

        rtbx_Clipboard.SelectionFont = BoldFont : rtbx_Clipboard.AppendText("Inbreeding Depression Table" & vbCrLf)

        AppendRtf(GridToRtf(dg_Inbreeding), rtbx_Clipboard)

        rtbx_Clipboard.AppendText(vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText("Inbreeding Depression Notes: " & tbx_Notes.Text & vbCrLf)

        rtbx_Clipboard.AppendText(vbCrLf & vbCrLf)

    End Sub

    ''' <summary>
    ''' Copies the result graph as a bitmap, again through the system clipboard.
    ''' </summary>
    Private Sub btn_ResultGraphCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ResultGraphCC.Click

        rtbx_Clipboard.SelectionFont = BoldFont : rtbx_Clipboard.AppendText("Result Graphs" & vbCrLf & vbCrLf)

        ch_ResultGraph.Export(SoftwareFX.ChartFX.FileFormat.Bitmap)

        rtbx_Clipboard.Paste() : rtbx_Clipboard.AppendText(vbCrLf & vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText("Result Graphs Notes: " & tbx_Notes.Text & vbCrLf)

        rtbx_Clipboard.AppendText(vbCrLf & vbCrLf)

    End Sub

    ''' <summary>
    ''' Copies the demographic summary grid.
    ''' </summary>
    Private Sub btn_DemSummaryCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_DemSummaryCC.Click

        rtbx_Clipboard.SelectionFont = BoldFont : rtbx_Clipboard.AppendText("Demographic Summary Table" & vbCrLf)

        AppendRtf(GridToRtf(dg_DemSummary), rtbx_Clipboard)

        rtbx_Clipboard.AppendText(vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText("Demographic Summary Notes: " & tbx_Notes.Text & vbCrLf)

        rtbx_Clipboard.AppendText(vbCrLf & vbCrLf)

    End Sub
    ''' <summary>
    ''' Copies the genetic summary grid.
    ''' </summary>
    Private Sub btn_GenSummaryCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_GenSummaryCC.Click

        rtbx_Clipboard.SelectionFont = BoldFont : rtbx_Clipboard.AppendText("Genetic Summary Table" & vbCrLf)

        AppendRtf(GridToRtf(dg_GenSummary), rtbx_Clipboard)

        rtbx_Clipboard.AppendText(vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText("Genetic Summary Notes: " & tbx_Notes.Text & vbCrLf)

        rtbx_Clipboard.AppendText(vbCrLf & vbCrLf)

    End Sub
    ''' <summary>
    ''' Copies the demographic details.
    ''' </summary>
    Private Sub btn_DemDetailsCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_DemDetailsCC.Click

        rtbx_Clipboard.SelectionFont = BoldFont : rtbx_Clipboard.AppendText("Demographic Details Table" & vbCrLf)

        ' DemDetailsExport writes straight into the box it is given, instead of going through
        ' GridToRtf and AppendRtf, and the section text continues after whatever it adds.
        DemDetailsExport(rtbx_Clipboard)

        rtbx_Clipboard.AppendText(vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText("Demographic Details Notes: " & tbx_Notes.Text & vbCrLf)

        rtbx_Clipboard.AppendText(vbCrLf & vbCrLf)

    End Sub

    ''' <summary>
    ''' Copies the genetic details.
    ''' </summary>
    Private Sub btn_GenDetailsCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_GenDetailsCC.Click

        rtbx_Clipboard.SelectionFont = BoldFont : rtbx_Clipboard.AppendText("Genetic Details Table" & vbCrLf)

        ' GenDetailsExport writes directly into the box it is given, the same way DemDetailsExport
        ' does.
        GenDetailsExport(rtbx_Clipboard)

        rtbx_Clipboard.AppendText(vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText("Genetic Details Notes: " & tbx_Notes.Text & vbCrLf)

        rtbx_Clipboard.AppendText(vbCrLf & vbCrLf)

    End Sub

    ''' <summary>
    ''' Copies the risk results, with the overall risk label placed between the heading and the
    ''' table.
    ''' </summary>
    Private Sub btn_RiskResultsCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_RiskResultsCC.Click

        rtbx_Clipboard.SelectionFont = BoldFont : rtbx_Clipboard.AppendText("Risk Results Table" & vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText(lbl_OverallRisk.Text & vbCrLf)

        AppendRtf(GridToRtf(dg_RiskResults), rtbx_Clipboard)

        rtbx_Clipboard.AppendText(vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText("Risk Results Notes: " & tbx_Notes.Text & vbCrLf)

        rtbx_Clipboard.AppendText(vbCrLf & vbCrLf)

    End Sub
    ''' <summary>
    ''' Copies the comparative risk results grid.
    ''' </summary>
    Private Sub btn_CRRCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_CRRCC.Click

        rtbx_Clipboard.SelectionFont = BoldFont : rtbx_Clipboard.AppendText("Comparative Risk Results Table" & vbCrLf)

        AppendRtf(GridToRtf(dg_CRR), rtbx_Clipboard)

        rtbx_Clipboard.AppendText(vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText("Comparative Risk Results Notes: " & tbx_Notes.Text & vbCrLf)

        rtbx_Clipboard.AppendText(vbCrLf & vbCrLf)

    End Sub

    ''' <summary>
    ''' Copies the resilience results grid.
    ''' </summary>
    Private Sub btn_ResilienceResultsCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ResilienceResultsCC.Click

        rtbx_Clipboard.SelectionFont = BoldFont : rtbx_Clipboard.AppendText("Resilience Results Table" & vbCrLf)

        AppendRtf(GridToRtf(dg_ResilienceResults), rtbx_Clipboard)

        rtbx_Clipboard.AppendText(vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText("Resilience Results Notes: " & tbx_Notes.Text & vbCrLf)

        rtbx_Clipboard.AppendText(vbCrLf & vbCrLf)

    End Sub

    ''' <summary>
    ''' Copies the age pyramid graph values as a table, with lbl_APGChart's text naming the current
    ''' selection written above it.
    ''' </summary>
    Private Sub btn_AgePyramidGraphGridCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_AgePyramidGraphGridCC.Click

        rtbx_Clipboard.SelectionFont = BoldFont : rtbx_Clipboard.AppendText("Age Pyramid Graphs Table" & vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText(lbl_APGChart.Text & vbCrLf)

        AppendRtf(GridToRtf(dg_AgePyramidGraph), rtbx_Clipboard)

        rtbx_Clipboard.AppendText(vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText("Age Pyramid Graphs Notes: " & tbx_Notes.Text & vbCrLf)

        rtbx_Clipboard.AppendText(vbCrLf & vbCrLf)

    End Sub

    ''' <summary>
    ''' Copies the age pyramid graph chart; the same label text is written above the image so the
    ''' table and chart copies are labelled alike.
    ''' </summary>
    Private Sub btn_AgePyramidGraphChartCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_AgePyramidGraphChartCC.Click

        rtbx_Clipboard.SelectionFont = BoldFont : rtbx_Clipboard.AppendText("Age Pyramid Graphs Chart" & vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText(lbl_APGChart.Text & vbCrLf & vbCrLf)

        ' The export puts the bitmap on the system clipboard, and the Paste that follows inserts
        ' it.
        ch_AgePyramidGraph.Export(SoftwareFX.ChartFX.FileFormat.Bitmap)

        rtbx_Clipboard.Paste()

        rtbx_Clipboard.AppendText(vbCrLf & vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText("Age Pyramid Graphs Notes: " & tbx_Notes.Text & vbCrLf)

        rtbx_Clipboard.AppendText(vbCrLf & vbCrLf)

    End Sub

    ''' <summary>
    ''' Copies the scenario manager grid.
    ''' </summary>
    Private Sub btn_ScenarioManagerCC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ScenarioManagerCC.Click

        rtbx_Clipboard.SelectionFont = BoldFont : rtbx_Clipboard.AppendText("Scenario Manager" & vbCrLf)

        AppendRtf(GridToRtf(dg_ScenarioManager), rtbx_Clipboard)

        rtbx_Clipboard.AppendText(vbCrLf)

        rtbx_Clipboard.SelectionFont = RegularFont : rtbx_Clipboard.AppendText("Scenario Manager Notes: " & tbx_Notes.Text & vbCrLf)

        rtbx_Clipboard.AppendText(vbCrLf & vbCrLf)

    End Sub

End Class
