' Fills the single species form from stored setup data and runs studbook extraction into it. The
' Load routines pull values through LoadFunctions into grids, text boxes, labels, toggle buttons
' and charts. Most grids are first created at a stored size and then filled. The birth sex ratio
' loader also computes the ratio and a one degree of freedom chi-square test from the totals row.
' The Finder routines read the first and last entries of a scenario's stochastic result lists and
' return them through ByRef arguments. The Extract button handler checks its inputs, puts a new
' studbook data object in SD, runs the extraction steps in a fixed order where earlier steps feed
' later ones, saves the results, erases the current scenario's results and replaces this form with
' a new instance.
Option Strict On
Option Explicit On 

Imports System.Math
Imports SoftwareFX.ChartFX
Imports System.Drawing.Printing

Partial Friend NotInheritable Class SingleSpeciesForm
    Inherits System.Windows.Forms.Form
    Implements IGraph
    Implements IProgressBar

#Region " Startup "

    ''' <summary>
    ''' Being Shared, this reads no controls of this form. Each loader takes no arguments and
    ''' returns nothing here, so whatever it loads is held outside the form.
    ''' </summary>
    Private Shared Sub LoadExtractedArrays()
        'This procedures loads the arrays extracted from the WFD and used in the extraction procedure
        LoadFunctions.LoadSetup_GENID()
        LoadFunctions.LoadSetup_GENSIRE()
        LoadFunctions.LoadSetup_GENDAM()
        LoadFunctions.LoadSetup_IDLIST()
        LoadFunctions.LoadSetup_SEXINDEX()
        LoadFunctions.LoadSetup_UIDLIST()
        LoadFunctions.LoadSetup_USEXINDEX()
        LoadFunctions.LoadSetup_ARMI()
        LoadFunctions.LoadSetup_ARMIAGE()
        LoadFunctions.LoadSetup_ARMINST()
        LoadFunctions.LoadSetup_ARFI()
        LoadFunctions.LoadSetup_ARFIAGE()
        LoadFunctions.LoadSetup_ARFINST()
        LoadFunctions.LoadSetup_GENKI()
        LoadFunctions.LoadSetup_GENMATRIX()
        LoadFunctions.LoadSetup_GENICE()
        LoadFunctions.LoadSetup_MKID()
        LoadFunctions.LoadSetup_MKSCORE()
        LoadFunctions.LoadSetup_MKPF()
        LoadFunctions.LoadSetup_MKF()
    End Sub

#Region " Streamlined Window Load "

    ''' <summary>
    ''' Puts the form into its starting state before any stored data is loaded: navigation tags,
    ''' hidden combo boxes, empty charts and empty grids. Several of the grids created at the end
    ''' are created again by the load routines below, which size them from stored counts.
    ''' </summary>
    Private Sub LoadUIInit()
        ' Associate the navigation image plane with the data entry tab set
        tct_Main.Tag = tsb_DataEntry
        'Associate the navigation image plane with the main tabsets
        tct_DataEntry.Tag = Nothing
        ' Each Tag links a tab set to a toolstrip button; the data entry tab set alone is given
        ' Nothing.
        tct_LivingPopulation.Tag = tsb_IdsWithKnownAges
        tct_DataTables.Tag = tsb_MaleDataTables
        tct_ModelParameters.Tag = tsb_MainParameters
        tct_Results.Tag = tsb_ResultGraphs
        tct_ResultTables.Tag = tsb_DemSummary
        tct_ScenarioManager.Tag = tsb_SM_Manager
        'Initialize the tabs content and overall UI
        tct_Main_Navigate(tsb_DataEntry)
        ' DoEvents lets pending window messages, such as repaints caused by the navigation just
        ' above, be handled before the long run of control setup that follows.
        Application.DoEvents()
        'Initialize combo boxes
        cmbx_Included.Name = "cmbx_Included"
        cmbx_Included.Visible = False
        cmbx_Included.Items.Clear()
        cmbx_Included.Items.Add("YES")
        cmbx_Included.Items.Add("NO")
        dg_Included.Controls.Add(cmbx_Included)
        cmbx_Excluded.Name = "cmbx_Excluded"
        cmbx_Excluded.Visible = False
        cmbx_Excluded.Items.Clear()
        cmbx_Excluded.Items.Add("Unknown Age")
        cmbx_Excluded.Items.Add("Unknown Sex")
        cmbx_Excluded.Items.Add("Age and Unknown Sex")
        cmbx_Excluded.Items.Add("Institution")
        cmbx_Excluded.Items.Add("Released")
        cmbx_Excluded.Items.Add("Other...")
        dg_Excluded.Controls.Add(cmbx_Excluded)
        cmbx_UnknownSex.Name = "cmbx_UnknownSex"
        cmbx_UnknownSex.Visible = False
        cmbx_UnknownSex.Items.Clear()
        cmbx_UnknownSex.Items.Add("Male")
        cmbx_UnknownSex.Items.Add("Female")
        dg_UnknownSex.Controls.Add(cmbx_UnknownSex)
        cmbx_ModelMaleData.Name = "cmbx_ModelMaleData"
        cmbx_ModelMaleData.Visible = False
        cmbx_ModelMaleData.Items.Clear()
        cmbx_ModelMaleData.Items.Add("YES")
        cmbx_ModelMaleData.Items.Add("NO")
        dg_ModelMaleData.Controls.Add(cmbx_ModelMaleData)
        cmbx_ImportExport1.Name = "cmbx_ImportExport1"
        cmbx_ImportExport1.Visible = False
        cmbx_ImportExport1.Items.Clear()
        cmbx_ImportExport1.Items.Add("Import")
        cmbx_ImportExport1.Items.Add("Export Simple")
        cmbx_ImportExport1.Items.Add("Export Threshold")
        dg_ImportExport.Controls.Add(cmbx_ImportExport1)
        cmbx_ImportExport2.Name = "cmbx_ImportExport2"
        cmbx_ImportExport2.Visible = False
        cmbx_ImportExport2.Items.Clear()
        ' This list alone starts with a blank entry, so Random is index 1 here rather than index
        ' 0.
        cmbx_ImportExport2.Items.Add("")
        cmbx_ImportExport2.Items.Add("Random")
        cmbx_ImportExport2.Items.Add("Least Valuable")
        cmbx_ImportExport2.Items.Add("Most Valuable")
        dg_ImportExport.Controls.Add(cmbx_ImportExport2)
        cmbx_ImportExport3.Name = "cmbx_ImportExport3"
        cmbx_ImportExport3.Visible = False
        cmbx_ImportExport3.Items.Clear()
        cmbx_ImportExport3.Items.Add("Male")
        cmbx_ImportExport3.Items.Add("Female")
        dg_ImportExport.Controls.Add(cmbx_ImportExport3)
        cmbx_Catastrophes1.Name = "cmbx_Catastrophes1"
        cmbx_Catastrophes1.Visible = False
        cmbx_Catastrophes1.Items.Clear()
        cmbx_Catastrophes1.Items.Add("Male")
        cmbx_Catastrophes1.Items.Add("Female")
        cmbx_Catastrophes1.Items.Add("Both")
        dg_Catastrophes.Controls.Add(cmbx_Catastrophes1)
        cmbx_Catastrophes2.Name = "cmbx_Catastrophes2"
        cmbx_Catastrophes2.Visible = False
        cmbx_Catastrophes2.Items.Clear()
        cmbx_Catastrophes2.Items.Add("Mortality")
        cmbx_Catastrophes2.Items.Add("Prob. of Breeding")
        dg_Catastrophes.Controls.Add(cmbx_Catastrophes2)
        cmbx_Inbreeding1.Name = "cmbx_Inbreeding1"
        cmbx_Inbreeding1.Visible = False
        cmbx_Inbreeding1.Items.Clear()
        cmbx_Inbreeding1.Items.Add("Male")
        cmbx_Inbreeding1.Items.Add("Female")
        dg_Inbreeding.Controls.Add(cmbx_Inbreeding1)
        cmbx_Inbreeding2.Name = "cmbx_Inbreeding2"
        cmbx_Inbreeding2.Visible = False
        cmbx_Inbreeding2.Items.Clear()
        cmbx_Inbreeding2.Items.Add("Mortality")
        cmbx_Inbreeding2.Items.Add("Prob. of Breeding")
        dg_Inbreeding.Controls.Add(cmbx_Inbreeding2)
        cmbx_SA_Options1.Name = "cmbx_SA_Options1"
        cmbx_SA_Options1.Visible = False
        cmbx_SA_Options1.Items.Clear()
        cmbx_SA_Options1.Items.Add("Male")
        cmbx_SA_Options1.Items.Add("Female")
        cmbx_SA_Options1.Items.Add("Both")
        dg_SA_Options.Controls.Add(cmbx_SA_Options1)
        cmbx_SA_Options2.Name = "cmbx_SA_Options2"
        cmbx_SA_Options2.Visible = False
        cmbx_SA_Options2.Items.Clear()
        cmbx_SA_Options2.Items.Add("Mortality")
        cmbx_SA_Options2.Items.Add("Prob. of Breeding")
        dg_SA_Options.Controls.Add(cmbx_SA_Options2)
        'Initialize charts
        ch_Offspring.ClearData(ClearDataFlag.AllData)
        ch_AgePyramid.ClearData(ClearDataFlag.AllData)
        ch_Run.ClearData(ClearDataFlag.AllData)
        ch_ResultGraph.ClearData(ClearDataFlag.AllData)
        ch_AgePyramidGraph.ClearData(ClearDataFlag.AllData)
        'Combo boxes
        cmbx_CreateSA.SelectedIndex = 0
        'Data grids
        dg_SpeciesBiology_Create()
        dg_ModelSettings_Create()
        ' The value -1 is the same argument the load routines below pass when their stored count
        ' is zero.
        dg_ImportExport_Create(-1)
        dg_Catastrophes_Create(-1)
        dg_Inbreeding_Create(-1)
    End Sub

    ''' <summary>
    ''' For each of the fecundity, mortality and analysis windows, the month, day and year text
    ''' boxes and the institution combo box are handed to one LoadSetup call. The studbook name
    ''' returned by the last call is appended to a fixed sentence for the label.
    ''' </summary>
    Private Sub LoadStudbookExtraction()
        LoadFunctions.LoadSetup_FEC(tbx_FecStartDateMo, tbx_FecStartDateDay, tbx_FecStartDateYear, tbx_FecEndDateMo, tbx_FecEndDateDay, tbx_FecEndDateYear, cmbx_FecInstitution)
        LoadFunctions.LoadSetup_MORT(tbx_MortStartDateMo, tbx_MortStartDateDay, tbx_MortStartDateYear, tbx_MortEndDateMonth, tbx_MortEndDateDay, tbx_MortEndDateYear, cmbx_MortInstitution)
        LoadFunctions.LoadSetup_ANALYSIS(tbx_AnalysisDateMo, tbx_AnalysisDateDay, tbx_AnalysisDateYear, cmbx_AnalysisInstitution)
        lbl_StudbookName.Text = "This scenario was extracted from studbook " & LoadFunctions.LoadSetup_STUDBOOK()
    End Sub

    ''' <summary>
    ''' The included and excluded lists are loaded first. Then both unknown grids are created at
    ''' their stored size before either one is filled.
    ''' </summary>
    Private Sub LoadLivingPopulation()
        LoadIncludedExcluded()
        ' The no-argument overload returns a stored count, and one less is passed to the Create
        ' routine. The overload that takes the grid then writes into it, so it must run after
        ' Create has built that grid.
        dg_UnknownAge_Create(LoadFunctions.LoadSetup_UAGEGRID() - 1)      'feed the grid
        dg_UnknownSex_Create(LoadFunctions.LoadSetup_USEXGRID() - 1)      'feed the grid
        LoadFunctions.LoadSetup_UAGEGRID(dg_UnknownAge)
        LoadFunctions.LoadSetup_USEXGRID(dg_UnknownSex)
    End Sub

    Private Sub LoadIncludedExcluded()
        dg_Included_Create(LoadFunctions.LoadSetup_INCGRID() - 1)         'feed the grid
        LoadFunctions.LoadSetup_INCGRID(dg_Included)
        dg_Excluded_Create(LoadFunctions.LoadSetup_EXCGRID() - 1)         'feed the grid
        LoadFunctions.LoadSetup_EXCGRID(dg_Excluded)
        Dim NTemp As Integer
        Dim TxtTemp As String
        ' N is the row count of the DataTable bound to each grid, so it reflects what the fill
        ' step loaded. If DataSource is not a DataTable the cast throws; if it is Nothing, reading
        ' Rows throws.
        NTemp = CType(dg_Included.DataSource, DataTable).Rows.Count
        TxtTemp = "Included Individuals (N =" & NTemp & ")"
        lbl_Included.Text = TxtTemp

        NTemp = CType(dg_Excluded.DataSource, DataTable).Rows.Count
        TxtTemp = "Excluded Individuals (N =" & NTemp & ")"
        lbl_Excluded.Text = TxtTemp
    End Sub

    Private Sub LoadMaleFemaleData()
        dg_ActualMaleData_Create(LoadFunctions.LoadSetup_AMDGRID() - 1)     'feed the grid
        LoadFunctions.LoadSetup_AMDGRID(dg_ActualMaleData)
        dg_ModelMaleData_Create(LoadFunctions.LoadSetup_MMDGRID() - 1)      'feed the grid
        LoadFunctions.LoadSetup_MMDGRID(dg_ModelMaleData)
        dg_ActualFemaleData_Create(LoadFunctions.LoadSetup_AFDGRID() - 1)    'feed the grid
        LoadFunctions.LoadSetup_AFDGRID(dg_ActualFemaleData)
        dg_ModelFemaleData_Create(LoadFunctions.LoadSetup_MFDGRID() - 1)    'feed the grid
        LoadFunctions.LoadSetup_MFDGRID(dg_ModelFemaleData)

        'find the n of age clases and display the text variable
        Dim NTemp As Integer
        Dim TxtTemp As String

        ' The age class count shown is one less than the bound table's row count; for example, a
        ' 21-row table is reported as 20 age classes. Only the two actual data grids are counted.
        NTemp = CType(dg_ActualMaleData.DataSource, DataTable).Rows.Count
        TxtTemp = "Number of Age Classes Retrieved From The Studbook: " & NTemp - 1
        lbl_MaleAC.Text = TxtTemp

        NTemp = CType(dg_ActualFemaleData.DataSource, DataTable).Rows.Count
        TxtTemp = "Number of Age Classes Retrieved From The Studbook: " & NTemp - 1
        lbl_FemaleAC.Text = TxtTemp
    End Sub

    ''' <summary>
    ''' Actual offspring and then model offspring, each created at its stored size and then filled.
    ''' </summary>
    Private Sub LoadOffspring()
        dg_ActualOffspring_Create(LoadFunctions.LoadSetup_AODGRID() - 1)    'feed the grid
        LoadFunctions.LoadSetup_AODGRID(dg_ActualOffspring)
        dg_ModelOffspring_Create(LoadFunctions.LoadSetup_MODGRID() - 1)  'feed the grid
        LoadFunctions.LoadSetup_MODGRID(dg_ModelOffspring)
    End Sub

    Private Sub LoadAgePyramid()
        AgePyramidCreate()
    End Sub

    Private Sub LoadBirthSexRatio()
        'get data
        Dim bsrGrid As Integer = LoadFunctions.LoadSetup_BSRGRID() - 1
        dg_ActualBSR_Create(bsrGrid)
        LoadFunctions.LoadSetup_BSRGRID(dg_ActualBSR)
        'overall
        Dim maleTotal = CastFunctions.SafeInteger(dg_ActualBSR(bsrGrid, 1))
        Dim femaleTotal = CastFunctions.SafeInteger(dg_ActualBSR(bsrGrid, 2))
        ' With no male or female births the denominator is zero, and the ratio has no defined
        ' value, so N/A is shown.
        Dim BSR = maleTotal / (maleTotal + femaleTotal)
        Dim startYear = CastFunctions.SafeInteger(dg_ActualBSR(0, 0))
        Dim stopYear = CastFunctions.SafeInteger(dg_ActualBSR(bsrGrid - 1, 0))
        ' The ratio is printed only when there was at least one male or female birth. For example,
        ' 30 male and 20 female births give 30 / 50 = 0.6 before AesthicRounder formats it.
        tbx_ActualBSR.Text = "Total Male Births: " & maleTotal & _
                "" & ControlChars.NewLine & "Total Female Births: " & femaleTotal & _
                "" & ControlChars.NewLine & "Year " & startYear & " to Year " & stopYear & _
                "" & ControlChars.NewLine & "Birth Sex Ratio: " & If(maleTotal + femaleTotal > 0, StringFunctions.AesthicRounder(BSR), "N/A")
        'stats
        Dim expect = (maleTotal + femaleTotal) / 2
        ' Goodness of fit against an even split, where the expected count is half the male plus
        ' female total. Each sex needs at least 10 births for the test to run. Example: 30 males
        ' and 20 females give expect 25, each term is 25 / 25 = 1, and CSTotal is 2.0.
        If maleTotal >= 10 And femaleTotal >= 10 And expect >= 10 Then
            Dim CSMale = (maleTotal - expect) ^ 2 / expect
            Dim CSFemale = (femaleTotal - expect) ^ 2 / expect
            Dim CSTotal = CSMale + CSFemale
            ' The two arrays are parallel, with values ascending as probabilities descend.
            ' Scanning upward therefore finds the first tabulated value at or above the statistic.
            Dim chisqHeaders As Double() = {0.00004, 0.00016, 0.00098, 0.00393, 0.01579, 0.10153,
                                            0.45494, 1.32330, 2.70554, 3.84146, 5.02389, 6.63490, 7.87944}
            Dim chisqProbabilities As Double() = {0.995, 0.99, 0.975, 0.95, 0.9, 0.75, 0.5, 0.25, 0.1, 0.05, 0.025, 0.01, 0.005}
            Dim significant As Boolean = False
            ' The scan stops at the first entry equal to or above CSTotal and compares the
            ' probability at or just below that point with 0.05. CSTotal 2.0 first falls under
            ' 2.70554 at n = 8, so n = 7 gives 0.25: not significant. CSTotal 4.0 stops at
            ' 5.02389, and n = 9 gives 0.05: significant.
            For n = 0 To chisqHeaders.Length - 1
                ' This is Double equality, so only a statistic equal to a table entry in every bit
                ' takes this branch. Every other value is handled by the comparisons below.
                If chisqHeaders(n) = CSTotal Then
                    'value in the table above, just use the table p probability
                    If chisqProbabilities(n) <= 0.05 Then
                        'then found significant probability value
                        significant = True
                        Exit For
                    Else
                        'did not get significant probablilty value
                        'no need to change significance which is false from above
                        Exit For
                    End If
                ElseIf CSTotal < chisqHeaders(n) Then
                    'not in table, use the closest lower p probability
                    If n > 0 Then
                        If chisqProbabilities(n - 1) <= 0.05 Then
                            significant = True
                        Else
                            'did not get significant probablilty value
                            'no need to change significance which is false from above
                        End If
                        Exit For
                    Else
                        'if the first element then don't look at lower, you have already tested it.
                        'nothing to do the falseness is set in the declaration.
                        Exit For
                    End If
                ElseIf n = chisqHeaders.Length - 1 Then
                    'value is larger then the maximum value in the table
                    'so use the lowest (0.005)
                    'which is less then 0.05
                    'no need to set false for the first one
                    'have to set true for the last one
                    'cause the last item is not covered by the ElseIf
                    'just add the end element check code into every condition 
                    significant = True
                    Exit For
                End If
            Next
            ' Degrees of freedom is fixed at 1 because the test compares two categories, male and
            ' female.
            tbx_ChiSquare.Text = "Chi-Square Value: " & StringFunctions.AesthicRounder(CSTotal) & "" & ControlChars.NewLine & "Degrees of Freedom: 1" & "" & ControlChars.NewLine
            If significant Then
                tbx_ChiSquare.Text &= "Observed BSR is significantly different from equal (50% male:50% female), p value < 0.05"
            Else
                tbx_ChiSquare.Text &= "Observed BSR is not significantly different from equal (50% male:50% female), p value > 0.05"
            End If
        Else
            tbx_ChiSquare.Text = "Chi-Square Test is not valid when the total number of male or female births is less than 10."
        End If
        tbx_BSRHelp.Text = "Historic studbook data can be used to inform what BSR to use in the model.  The Actual BSR data on the left are extracted from your studbook using the fecundity window settings (e.g. the date and institution settings).  For each year the table displays the number of male, female, other (unknown/abnormal), and total births; the last row gives the column totals.  The birth sex ratio displayed in the top left is calculated as [total male births/(total male births + total female births)].  These counts are used in a chi-square analysis to determine whether the observed counts are different from the expected number of males and females if there was no bias in BSR (BSR = 0.5).  A significant chi-square value indicates that there is a bias in birth sex ratio, and you may want to consider modeling an alternate scenario using the biased value (or several values in the direction of the bias)." & ControlChars.NewLine & ControlChars.NewLine & "Historic birth sex ratio data can be complex to interpret because they are dependent on biological factors, management practices, and data recording practices; please see the manual for further details about interpretation of the historic data and how to use this model option."
    End Sub

    ''' <summary>
    ''' The species biology and model settings grids are rebuilt and filled first. The thirteen
    ''' option strings start as Nothing and are read only after LoadSetup_OPTIONS has received all
    ''' of them. They use two encodings: "1" for the yes/no sections and "ON" for the toggle
    ''' buttons.
    ''' </summary>
    Private Sub LoadMainParameters()
        dg_SpeciesBiology_Create()
        LoadFunctions.LoadSetup_BIOLOGY(tbx_ModelBSR, dg_SpeciesBiology)
        dg_ModelSettings_Create()
        LoadFunctions.LoadSetup_SETTINGS(dg_ModelSettings)
        Dim strAgeParameters As String = Nothing
        Dim strMO_ICE As String = Nothing
        Dim strMO_Genetics As String = Nothing
        Dim strMO_Stdev As String = Nothing
        Dim strMO_TPS As String = Nothing
        Dim strMO_Cat As String = Nothing
        Dim strGM As String = Nothing
        Dim strImportsExports As String = Nothing
        Dim strCatastrophe As String = Nothing
        Dim strICE As String = Nothing
        Dim strMO_GM As String = Nothing
        Dim strMO_IE As String = Nothing
        Dim strTPSYesNo As String = Nothing
        '=========================================================
        LoadFunctions.LoadSetup_OPTIONS(strMO_Genetics, strAgeParameters, strMO_Stdev, strMO_TPS,
                                        strMO_GM, strMO_IE, strMO_Cat, strMO_ICE, strTPSYesNo, strGM,
                                        strImportsExports, strCatastrophe, strICE)
        '=========================================================
        If strTPSYesNo = "1" Then btn_TPSYes_Click(Nothing, Nothing) Else btn_TPSNo_Click(Nothing, Nothing)
        If strGM = "1" Then btn_GMYes_Click(Nothing, Nothing) Else btn_GMNo_Click(Nothing, Nothing)
        If strImportsExports = "1" Then btn_IEYes_Click(Nothing, Nothing) Else btn_IENo_Click(Nothing, Nothing)
        If strCatastrophe = "1" Then btn_CatYes_Click(Nothing, Nothing) Else btn_CatNo_Click(Nothing, Nothing)
        If strICE = "1" Then btn_ICEYes_Click(Nothing, Nothing) Else btn_ICENo_Click(Nothing, Nothing)
        '=========================================================
        LoadButton(strMO_Genetics, btn_MO_Genetics)
        LoadButton(strAgeParameters, btn_MO_AP)
        LoadButton(strMO_Stdev, btn_MO_Stdev)
        LoadButton(strMO_TPS, btn_MO_TPS)
        LoadButton(strMO_GM, btn_MO_GM)
        LoadButton(strMO_IE, btn_MO_IE)
        LoadButton(strMO_Cat, btn_MO_Cat)
        LoadButton(strMO_ICE, btn_MO_ICE)
    End Sub

    ''' <summary>
    ''' Only a string equal to "ON" calls Button_ON. Every other value, including Nothing or an
    ''' empty string, calls Button_OFF.
    ''' </summary>
    Friend Shared Sub LoadButton(ByVal str As String, ByVal btn As Button)
        If str = "ON" Then
            Call Button_ON(btn)
        Else
            Call Button_OFF(btn)
        End If
    End Sub

    ''' <summary>
    ''' LoadSetup_TPSOPTIONS fills the TPS text boxes and the three flag strings. Each radio button
    ''' is then set from its own flag, where "1" checks it and any other value clears it. The basis
    ''' text is loaded last.
    ''' </summary>
    Private Sub LoadTPS()
        Dim strTPSHard As String = Nothing
        Dim strTPSYears As String = Nothing
        Dim strTPSBirths As String = Nothing
        LoadFunctions.LoadSetup_TPSOPTIONS(tbx_TPS, strTPSHard, strTPSYears, strTPSBirths, tbx_TPSYears, tbx_TPSBirths)
        '===================================================================================
        If strTPSHard = "1" Then rbtn_TPSHard.Checked = True Else rbtn_TPSHard.Checked = False
        If strTPSYears = "1" Then rbtn_TPSYears.Checked = True Else rbtn_TPSYears.Checked = False
        If strTPSBirths = "1" Then rbtn_TPSBirths.Checked = True Else rbtn_TPSBirths.Checked = False
        '===================================================================================
        tbx_TPSBasis.Text = LoadFunctions.LoadSetup_TPSBASIS()
    End Sub

    ''' <summary>
    ''' The four toggles are restored from their option strings, then the population figures are
    ''' recomputed. Those figures come from MainModule.SD and CalculatePopKI, not from the toggles.
    ''' </summary>
    Private Sub LoadGeneticManagement()
        Dim strGMMK As String = Nothing
        Dim strGMKI As String = Nothing
        Dim strGMInbreeding As String = Nothing
        Dim strGMPopMK As String = Nothing
        LoadFunctions.LoadSetup_GMOPTIONS(strGMMK, strGMKI, strGMInbreeding, strGMPopMK, tbx_GM_KI, tbx_GM_ICE)
        '===================================================================================
        LoadButton(strGMMK, btn_GM_MK)
        LoadButton(strGMKI, btn_GM_KI)
        LoadButton(strGMInbreeding, btn_GM_ICE)
        LoadButton(strGMPopMK, btn_GM_PopMK)
        UpdatePopulationStatistics()
    End Sub

    ''' <summary>
    ''' Recomputes the population figures on every call, so the labels reflect whatever studbook
    ''' data MainModule.SD holds at that moment. The known percentage is the KI fraction times 100;
    ''' for example, 0.853 reaches AesthicRounder as 85.3. The last label copies the inbreeding
    ''' label's text, so it must stay after the line that sets that label.
    ''' </summary>
    Private Sub UpdatePopulationStatistics()
        '===================================================================================
        lbl_GM_PopMK.Text = "Population Mean Kinship: " & StringFunctions.AesthicRounder(MainModule.SD.CalculatePopMK())
        '===================================================================================
        lbl_GM_PopGD.Text = "Population Gene Diversity: " & StringFunctions.AesthicRounder(MainModule.SD.CalculatePopGD())
        '===================================================================================
        lbl_GM_PopKI.Text = "Population % Known: " & StringFunctions.AesthicRounder(CalculatePopKI() * 100)
        '===================================================================================
        lbl_GM_PopICE.Text = "Population Inbreeding Coefficient: " & StringFunctions.AesthicRounder(MainModule.SD.CalculatePopICE)
        '===================================================================================
        lbl_ICE_ICE.Text = "Included Individuals " & lbl_GM_PopICE.Text

    End Sub

    Private Sub LoadImportExport()
        ' Same create-then-fill order as the other grids. Create receives the stored count minus
        ' one, and then the fill overload writes into the new grid.
        dg_ImportExport_Create(LoadFunctions.LoadSetup_IEGRID() - 1)
        LoadFunctions.LoadSetup_IEGRID(dg_ImportExport)
    End Sub

    Private Sub LoadCatastrophe()
        dg_Catastrophes_Create(LoadFunctions.LoadSetup_CATGRID() - 1)
        LoadFunctions.LoadSetup_CATGRID(dg_Catastrophes)
    End Sub

    Private Sub LoadInbreeding()
        dg_Inbreeding_Create(LoadFunctions.LoadSetup_ICEGRID() - 1)    'feed the grid
        LoadFunctions.LoadSetup_ICEGRID(dg_Inbreeding)
    End Sub

    ''' <summary>
    ''' Runs the four result loaders in a fixed order, with the age pyramid graph built last.
    ''' </summary>
    Private Sub LoadResults()
        LoadResultGraphs()
        LoadResultTables()
        LoadRiskAndResilienceResults()
        LoadAgePyramidGraphs()
    End Sub

    Private Sub LoadResultGraphs()
        ch_ResultGraph_Clear()
    End Sub

    Private Sub LoadResultTables()
        dg_DemSummary_Create()
        dg_GenSummary_Create()
        dg_DemDetails_Create()
        dg_GenDetails_Create()
    End Sub

    Private Sub LoadRiskAndResilienceResults()
        dg_RiskResults_Create()
        Call OveralIUCNScorer()
        dg_RiskResults_Highlight()
        dg_CRR_Create()
        dg_ResilienceResults_Create()
    End Sub

    Private Sub LoadAgePyramidGraphs()
        'Edit the by year of the graph results
        tbx_InputYearAPG.Text = CStr(0)
        cmbx_APGScenSelect.Text = CurrentScenario
        AgePyramidGraphCreate()
    End Sub

    ''' <summary>
    ''' Initial N is the first male entry plus the first female entry, and final N is the last male
    ''' entry plus the last female entry. Example: males 10, 12, 15 and females 11, 13, 14 give 21
    ''' and 29. If either list is empty, both ByRef arguments keep the values the caller passed in.
    ''' </summary>
    Private Sub NFinder(ByVal str_Scen As String, ByRef i_NInitial As Integer, ByRef dbl_NFinal As Double)
        'set up the arraylists
        'a scenario may have no final result
        '(it was set to 0 at the beginning of the last year)
        Dim al_MaleN As ArrayList
        Dim al_FemaleN As ArrayList
        al_MaleN = LoadStochastic_MALE_N(str_Scen)
        al_FemaleN = LoadStochastic_FEMALE_N(str_Scen)
        'assign the values
        If al_MaleN.Count > 0 And al_FemaleN.Count > 0 Then
            ' CInt turns the initial entries into whole numbers, rounding any fraction, while the
            ' final entries are kept as Double.
            i_NInitial = CInt(al_MaleN(0)) + CInt(al_FemaleN(0))
            dbl_NFinal = CDbl(al_MaleN(al_MaleN.Count - 1)) + CDbl(al_FemaleN(al_FemaleN.Count - 1))
        End If
    End Sub

    ''' <summary>
    ''' Only the last list entry is used. An empty list leaves dbl_SDNFinal as the caller set it.
    ''' </summary>
    Private Sub SDNFinalFinder(ByVal str_Scen As String, ByRef dbl_SDNFinal As Double)
        Dim al_SDNFinal As ArrayList
        al_SDNFinal = LoadStochastic_SD_TOTAL_N(str_Scen)
        If al_SDNFinal.Count > 0 Then
            dbl_SDNFinal = CDbl(al_SDNFinal(al_SDNFinal.Count - 1))
        End If
    End Sub

    ''' <summary>
    ''' GDFinder, KIFinder and ICEFinder share one pattern: the first entry is the initial value and
    ''' the last entry is the final value. Both outputs stay untouched when the list is empty, and a
    ''' one-entry list gives the same value for both.
    ''' </summary>
    Private Sub GDFinder(ByVal str_Scen As String, ByRef dbl_GDInitial As Double, ByRef dbl_GDFinal As Double)
        'set up the arraylists
        Dim al_GD As ArrayList
        al_GD = LoadStochastic_GD(str_Scen)
        If al_GD.Count > 0 Then
            dbl_GDInitial = CDbl(al_GD(0))
            dbl_GDFinal = CDbl(al_GD(al_GD.Count - 1))
        End If
    End Sub

    ''' <summary>
    ''' Like the other SD finders, this takes only the last entry and leaves the output unchanged
    ''' for an empty list.
    ''' </summary>
    Private Sub SDGDFinalFinder(ByVal str_Scen As String, ByRef dbl_SDGDFinal As Double)
        'set up the arraylists
        Dim al_SDGD As ArrayList
        al_SDGD = LoadStochastic_SD_GD(str_Scen)
        If al_SDGD.Count > 0 Then
            dbl_SDGDFinal = CDbl(al_SDGD(al_SDGD.Count - 1))
        End If
    End Sub

    Private Sub KIFinder(ByVal str_Scen As String, ByRef dbl_KIInitial As Double, ByRef dbl_KIFinal As Double)
        'set up the arraylists
        Dim al_KI As ArrayList
        al_KI = LoadStochastic_KI(str_Scen)
        If al_KI.Count > 0 Then
            dbl_KIInitial = CDbl(al_KI(0))
            dbl_KIFinal = CDbl(al_KI(al_KI.Count - 1))
        End If
    End Sub

    Private Sub SDKIFinalFinder(ByVal str_Scen As String, ByRef dbl_SDKIFinal As Double)
        'set up the arraylists
        Dim al_SDKI As ArrayList
        al_SDKI = LoadStochastic_SD_KI(str_Scen)
        If al_SDKI.Count > 0 Then
            dbl_SDKIFinal = CDbl(al_SDKI(al_SDKI.Count - 1))
        End If
    End Sub

    Private Sub ICEFinder(ByVal str_Scen As String, ByRef dbl_ICEInitial As Double, ByRef dbl_ICEFinal As Double)
        'set up the arraylists
        Dim al_ICE As ArrayList
        al_ICE = LoadStochastic_ICE(str_Scen)
        If al_ICE.Count > 0 Then
            dbl_ICEInitial = CDbl(al_ICE(0))
            dbl_ICEFinal = CDbl(al_ICE(al_ICE.Count - 1))
        End If
    End Sub

    Private Sub SDICEFinalFinder(ByVal str_Scen As String, ByRef dbl_SDICEFinal As Double)
        'set up the arraylists
        Dim al_SDICE As ArrayList
        al_SDICE = LoadStochastic_SD_ICE(str_Scen)
        If al_SDICE.Count > 0 Then
            dbl_SDICEFinal = CDbl(al_SDICE(al_SDICE.Count - 1))
        End If
    End Sub

#End Region

#End Region 'Startup Code---------------------------------------------------------------------------------------------

#Region " Extract Button"
    ''' <summary>
    ''' Each checking helper returns True to abort, and the handler then leaves through Finally, so
    ''' the progress bar is reset and the cursor restored on every exit. The data steps feed one
    ''' StudbookImporter in a fixed order. Results are then saved, old results for the current
    ''' scenario are erased, and a new form replaces this one.
    ''' </summary>
    Private Sub btn_Extract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Extract.Click

        ' The cursor is captured before anything changes, so Finally can put it back even if a
        ' step throws.
        Dim stCSR As Cursor = Cursor
        Call IProgressBar_SetText("Studbook Extraction")
        Try
            Dim extractedStudbookImporter As New StudbookImporter
            'get input files
            Dim strFecWinPath As String = Nothing
            Dim strMortWinPath As String = Nothing
            Dim strAnaWinPath As String = Nothing
            If ExtractGetInput(extractedStudbookImporter, strFecWinPath, strMortWinPath, strAnaWinPath) Then
                Exit Sub
            End If
            'get master button status
            Dim strFecMaster As String = Nothing
            Dim strMortMaster As String = Nothing
            Dim strInfoMaster As String = Nothing
            If ExtractGetMasterMoves(strFecMaster, strMortMaster, strInfoMaster) Then
                Exit Sub
            End If
            'get full file paths
            Dim strFecWinPathFull As String = Nothing
            ' The same helper resolves each of the three window paths into a full path. Its first
            ' argument names the window being resolved.
            If ExtractGetFedFullPath("fecundity window", strFecWinPath, strFecWinPathFull) Then
                Exit Sub
            End If
            Dim strMortWinPathFull As String = Nothing
            If ExtractGetFedFullPath("mortality window", strMortWinPath, strMortWinPathFull) Then
                Exit Sub
            End If
            Dim strAnaWinPathFull As String = Nothing
            If ExtractGetFedFullPath("analysis window", strAnaWinPath, strAnaWinPathFull) Then
                Exit Sub
            End If
            'begin overall progress bar 10% 
            Call IProgressBar_Increment(10)
            'last chance to back out
            If Not MessageFunctions.MsgNo(Messages.BeginProceed("studbook extraction")) Then
                'change cursor to hourglass
                Cursor = Cursors.WaitCursor
                'save what studbook was used
                Call ExtractSaveWindow(strInfoMaster)
                Call IProgressBar_Increment(10)
                'open studbook windows, fec, mort, analysis
                Dim previousSD As StudbookData = SD
                SD = New StudbookData
                Call ExtractExtract(strFecMaster, strMortMaster, strFecWinPath, strFecWinPathFull,
                                     strMortWinPath, strMortWinPathFull, strAnaWinPath, strAnaWinPathFull,
                                     extractedStudbookImporter)
                Call IProgressBar_Increment(10)
                'get analysis window
                Call ExtractAnalysisWindow(extractedStudbookImporter)
                Call IProgressBar_Increment(10)
                'get genetics
                If ExtractGenetics(extractedStudbookImporter) Then
                    ' When genetics extraction fails, the previous SD is put back and nothing has
                    ' been saved yet. The errors are reported and the saved scenario is left as it
                    ' was.
                    SD = previousSD
                    ' Errors are reported only after SD has been restored, and the handler then
                    ' exits through Finally.
                    Call ExtractReportErrors(extractedStudbookImporter)
                    Exit Sub
                End If
                Call IProgressBar_Increment(10)
                'get actual mortality
                Dim al_AtRiskMaleQx As ArrayList = Nothing
                Dim al_AtRiskFemaleQx As ArrayList = Nothing
                ' al_AtRiskMaleQx and al_AtRiskFemaleQx are filled here by reference and
                ' consumed by ExtractMaleFemaleData. The mortality step must therefore run first.
                Call ExtractMortalityWindow(extractedStudbookImporter, al_AtRiskMaleQx, al_AtRiskFemaleQx)
                Call IProgressBar_Increment(10)
                'get actual offspring, ases, sexindex and bsr
                Dim al_MaleBred As ArrayList = Nothing
                Dim al_FemalePBreed As ArrayList = Nothing
                Dim al_AtRiskFemaleBreed As ArrayList = Nothing
                Call ExtractFecundityWindow(extractedStudbookImporter, al_MaleBred, al_FemalePBreed, al_AtRiskFemaleBreed)
                Call IProgressBar_Increment(10)
                'get living population
                Call ExtractLivingPopulation(extractedStudbookImporter)
                Call IProgressBar_Increment(10)
                'get actual male, actual female, model male, model female data
                Call ExtractMaleFemaleData(al_AtRiskMaleQx, al_AtRiskFemaleQx,
                                             al_MaleBred, al_FemalePBreed, al_AtRiskFemaleBreed,
                                             extractedStudbookImporter)
                Call IProgressBar_Increment(10)
                'get actual and model offspring
                Call ExtractOffspring(extractedStudbookImporter)
                Call IProgressBar_Increment(10)
                'get birth sex ratio
                Call ExtractBirthSexRatio(extractedStudbookImporter)
                Call IProgressBar_Increment(10)
                'Save all tables for all scenarios (can't save from the extraction form because scenarios aren't loaded yet)
                SaveModelParameters()   'organizes model data
                ' The model parameters, data tables and living population are all saved before
                ' SaveSetup_EXTRACT runs and before the old results are erased.
                SaveDataTables()       'organizes data tables
                SaveLivingPopulation()      'organizes the current retrieved living population
                Call IProgressBar_Increment(10)
                Call SaveFunctions.SaveSetup_EXTRACT()
                Call IProgressBar_Increment(10)
                'erase old results
                Call EraseScenarioResults(CurrentScenario)
                Call IProgressBar_Increment(10)
                'now load the new UI, do this after all costly updates are done
                Dim frm As SingleSpeciesForm = New SingleSpeciesForm(m_SSPName)
                frm.Show()
                'do not let the generic on close event run and close dialog
                m_ExitOnClose = False
                ' Close comes after Show, so the new form is already open when this one closes.
                Me.Close()
            Else
                'do nothing if the user choose to stop the extraction
            End If
        Finally
            ' Runs on every exit path, including the early Exit Sub calls, the genetics failure
            ' branch and the user declining to proceed.
            Call IProgressBar_Reset()
            'restore cursor
            Cursor = stCSR
        End Try

    End Sub

#End Region  'Extract Button

End Class
