' Handles the parameter tabs of the single-species form: the male and female life tables, the
' offspring distribution table and chart, the age pyramid, the modifier option switches, and the
' editable import/export, catastrophe and inbreeding tables. Each grid is bound to a DataTable
' through DataSource, and cells are read and written through the grid indexer by (row, column).
' Column positions are therefore shared across methods: column 0 holds the 1-based row number,
' column 1 the Qx or value, and column 3 the breeding entry. Each Yes/No button pair enables or
' disables a tab's controls and switches the matching modifier option button on or off. The copy
' and offspring-table handlers call SaveAll after they change a table.
#Region "Imports statements"

Imports SoftwareFX.ChartFX
Imports Syncfusion.Windows.Forms


#End Region

Partial Friend NotInheritable Class SingleSpeciesForm
    Inherits System.Windows.Forms.Form
    Implements IGraph, IProgressBar


#Region "Female and Male Tabs"

    ''' <summary>
    ''' Runs the male copy routine and then SaveAll, so the save happens in the same click as the
    ''' copy.
    ''' </summary>
    Private Sub btn_CopyActualMaleData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_CopyActualMaleData.Click

        dg_ActualMaleData_Copy()
        SaveAll()

    End Sub

    ''' <summary>
    ''' Does the same as the male copy, for the female grids.
    ''' </summary>
    Private Sub btn_CopyActualFemaleData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_CopyActualFemaleData.Click

        dg_ActualFemaleData_Copy()
        SaveAll()

    End Sub

    ''' <summary>
    ''' The largest age class is taken as the last row index of the male model table. A 21-row table
    ''' gives 20, and an empty table gives -1. The grid must already be bound to a DataTable for the
    ''' cast to work.
    ''' </summary>
    Private Function GetLargestMaleAgeClass() As Integer

        Dim dt_Model As DataTable

        dt_Model = CType(dg_ModelMaleData.DataSource, DataTable)

        Return dt_Model.Rows.Count - 1

    End Function

    ''' <summary>
    ''' Works like the male version, but reads the female model table.
    ''' </summary>
    Private Function GetLargestFemaleAgeClass() As Integer

        Dim dt_Model As DataTable

        dt_Model = CType(dg_ModelFemaleData.DataSource, DataTable)

        Return dt_Model.Rows.Count - 1

    End Function

    ''' <summary>
    ''' The Qx found by the scan is passed in only to satisfy the ByRef parameter and is then
    ''' discarded; callers get just the index.
    ''' </summary>
    Private Function GetLargestMaleQxAgeClass() As Integer

        Dim dbl_Qx As Double = 0

        Return GetLargestQxAgeClass(dg_ModelMaleData, dbl_Qx)

    End Function

    Private Function GetLargestFemaleQxAgeClass() As Integer

        Dim dbl_Qx As Double = 0

        Return GetLargestQxAgeClass(dg_ModelFemaleData, dbl_Qx)

    End Function

    ''' <summary>
    ''' Scans column 1 (Qx) from the last row upward and returns the first row found with a non-zero
    ''' value, which is the highest age class with mortality. The value read last is left in dbl_Qx.
    ''' For example, Qx values 0.1, 0.2, 0, 0 return 1 with dbl_Qx = 0.2. If every value is zero,
    ''' the result is -1. If the table is empty, dbl_Qx keeps the value the caller passed in.
    ''' </summary>
    Private Shared Function GetLargestQxAgeClass(ByVal dg_ModelData As DataGrid, _
        ByRef dbl_Qx As Double) As Integer

        Dim dt_Model As DataTable

        dt_Model = CType(dg_ModelData.DataSource, DataTable)

        For i_AgeClass As Integer = dt_Model.Rows.Count - 1 To 0 Step -1
            dbl_Qx = CastFunctions.SafeDouble(dg_ModelData(i_AgeClass, 1))
            If dbl_Qx <> 0 Then
                Return i_AgeClass
            End If
        Next

        Return (-1)

    End Function

    ''' <summary>
    ''' Male breeding is stored as text in column 3. Only the exact, case-sensitive string "YES"
    ''' counts, so "Yes" or "yes" is skipped. The result is -1 when no row matches.
    ''' </summary>
    Private Function GetLargestMaleBreedAgeClass() As Integer

        Dim dt_Model As DataTable
        Dim str_PB As String

        dt_Model = CType(dg_ModelMaleData.DataSource, DataTable)

        For i_AgeClass As Integer = dt_Model.Rows.Count - 1 To 0 Step -1
            str_PB = CastFunctions.SafeString(dg_ModelMaleData(i_AgeClass, 3))
            If str_PB = "YES" Then
                Return i_AgeClass
            End If
        Next

        Return (-1)

    End Function

    ''' <summary>
    ''' Female breeding in column 3 is numeric, and any non-zero value counts, including a negative
    ''' one. Scanning downward from the last row means the first hit is the highest breeding age
    ''' class.
    ''' </summary>
    Private Function GetLargestFemaleBreedAgeClass() As Integer

        Dim dt_Model As DataTable
        Dim dbl_PB As Double

        dt_Model = CType(dg_ModelFemaleData.DataSource, DataTable)

        For i_AgeClass As Integer = dt_Model.Rows.Count - 1 To 0 Step -1
            dbl_PB = CastFunctions.SafeDouble(dg_ModelFemaleData(i_AgeClass, 3))
            If dbl_PB <> 0 Then
                Return i_AgeClass
            End If
        Next

        Return (-1)

    End Function

#End Region 'Female and Male Tabs

#Region "Offspring table"

    ''' <summary>
    ''' Copies the actual offspring data and then calls SaveAll, in the same order as the male and
    ''' female copy buttons.
    ''' </summary>
    Private Sub btn_CopyActualOffspring_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_CopyActualOffspring.Click

        dg_ActualOffspring_Copy()
        SaveAll()

    End Sub

    ''' <summary>
    ''' Reads the maximum number of offspring from tbx_OffspringEntries. If the box is empty or the
    ''' text cannot be converted, a message is shown and the table is left unchanged.
    ''' </summary>
    Private Sub btn_OffspringTableCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OffspringTableCreate.Click

        Dim i_Entries As Integer = 0

        If GlobalFunctions.IsFieldEmpty(tbx_OffspringEntries.Text) Then
            MessageFunctions.MsgExc("Annual Number of Offspring Table", Messages.ValidField("max number of offspring"))
            Exit Sub
        Else
            Try
                ' CInt rounds fractional text, so "3.5" becomes 4. It throws on non-numeric text,
                ' which the Catch turns into the same message as an empty field.
                i_Entries = CInt(tbx_OffspringEntries.Text)
            Catch
                MessageFunctions.MsgExc("Annual Number of Offspring Table", Messages.ValidField("max number of offspring"))
                Exit Sub
            End Try
        End If

        ' The create routine receives one less than the entered count, so entering 5 passes 4.
        dg_ModelOffspring_Create(i_Entries - 1)

        SaveAll()

    End Sub

    ''' <summary>
    ''' Appends rows to the existing offspring table. It reads the same text box as the create
    ''' button, but here the value is the number of rows to add. Zero or a negative number adds
    ''' nothing, because the loop runs from 0 to -1 or lower. The rows are added while the grid
    ''' stays bound.
    ''' </summary>
    Private Sub btn_OffspringEntriesAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OffspringEntriesAdd.Click

        Dim dt_Offspring As DataTable
        Dim dr_Offspring As DataRow
        Dim i_NumEntries As Integer = 0

        If GlobalFunctions.IsFieldEmpty(tbx_OffspringEntries.Text) Then
            MessageFunctions.MsgExc("Annual Number of Offspring Table", Messages.ValidField("number of offspring rows"))
            Exit Sub
        Else
            Try
                i_NumEntries = CInt(tbx_OffspringEntries.Text)
            Catch
                MessageFunctions.MsgExc("Annual Number of Offspring Table", _
                    Messages.ValidField("number of offspring rows"))
                Exit Sub
            End Try
        End If

        dt_Offspring = CType(dg_ModelOffspring.DataSource, DataTable)

        Dim i_NumRows As Integer = dt_Offspring.Rows.Count

        For i_Index As Integer = 0 To (i_NumEntries - 1)
            dr_Offspring = dt_Offspring.NewRow

            ' Numbering continues after the existing rows. With 5 rows and 3 to add, the new rows
            ' are numbered 6, 7 and 8.
            dr_Offspring(0) = i_NumRows + i_Index + 1
            ' New rows start with a value of zero in column 1.
            dr_Offspring(1) = 0

            dt_Offspring.Rows.Add(dr_Offspring)

        Next

        SaveAll()

    End Sub

    Private Sub btn_GraphModelOffspring_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_GraphModelOffspring.Click

        ' The model table is validated before it is graphed. The actual-offspring graph below has
        ' no such check.
        If ModelOffspringInvalid() Then
            Exit Sub
        End If

        ch_Offspring_Update(dg_ModelOffspring)

    End Sub

    Private Sub btn_GraphActualOffspring_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_GraphActualOffspring.Click

        ch_Offspring_Update(dg_ActualOffspring)

    End Sub

    ''' <summary>
    ''' Rebuilds the offspring chart as a single series, with one point per grid row taken from
    ''' column 1. The old data is cleared first, so an empty table leaves an empty chart rather than
    ''' the previous one. Values are written between OpenData, which sizes the chart to 1 series and
    ''' one point per row, and CloseData.
    ''' </summary>
    Private Sub ch_Offspring_Update(ByVal dg_Offspring As DataGrid)

        Dim dt_Offspring As DataTable

        ch_Offspring.ClearData(ClearDataFlag.Data)

        dt_Offspring = CType(dg_Offspring.DataSource, DataTable)

        If dt_Offspring.Rows.Count > 0 Then
            ch_Offspring.PointLabels = True

            ch_Offspring.OpenData(COD.Values, 1, dt_Offspring.Rows.Count)

            ch_Offspring.Series(0).Color = Color.CornflowerBlue

            For i_Index As Integer = 0 To (dt_Offspring.Rows.Count - 1)
                ch_Offspring.Value(0, i_Index) = CastFunctions.SafeDouble(dg_Offspring(i_Index, 1))
            Next

            ch_Offspring.CloseData(COD.Values)
        End If

    End Sub

#End Region 'Offspring table

#Region "Age Pyramid"

    ''' <summary>
    ''' Always rebuilds the pyramid table and its totals text. The graph is redrawn only when the
    ''' year box reads 0 and the scenario selector shows the current scenario. Because And is used
    ''' rather than AndAlso, both conditions are always evaluated.
    ''' </summary>
    Private Sub UpdateAgePyramids()

        AgePyramidCreate()

        If CastFunctions.SafeInteger(tbx_InputYearAPG.Text) = 0 And cmbx_APGScenSelect.Text = MainModule.CurrentScenario Then
            AgePyramidGraphCreate()
        End If

    End Sub

    ''' <summary>
    ''' Sizes the pyramid grid from the larger of the male and female last-row indexes. Column 1 is
    ''' then filled from the male at-risk age list and column 2 from the female list, each only up
    ''' to its own sex's last index. For example, 20 male rows (index 19) and 25 female rows (index
    ''' 24) create the grid for index 24. Female values then fill rows 0 to 24, and male values fill
    ''' rows 0 to 19.
    ''' </summary>
    Private Sub AgePyramidCreate()

        Dim i_LargestMaleAgeClass As Integer = 0
        Dim i_LargestFemaleAgeClass As Integer = 0
        Dim i_LargestAgeClass As Integer

        i_LargestMaleAgeClass = GetLargestMaleAgeClass()
        i_LargestFemaleAgeClass = GetLargestFemaleAgeClass()
        i_LargestAgeClass = Math.Max(i_LargestMaleAgeClass, i_LargestFemaleAgeClass)

        dg_AgePyramid_Create(i_LargestAgeClass, 0, dg_AgePyramid)

        dg_AgePyramid_Update(MainModule.SD.g_al_AtRiskMaleAge, i_LargestMaleAgeClass, 1)
        dg_AgePyramid_Update(MainModule.SD.g_al_AtRiskFemaleAge, i_LargestFemaleAgeClass, 2)

        ' The totals and chart are built only after both columns are filled, because they read
        ' back from dg_AgePyramid.
        AgePyramidUpdate()

    End Sub

    Private Sub AgePyramidUpdate()

        ' These must start at zero, because dg_AP_CalculateCommon adds onto the ByRef values
        ' rather than assigning them.
        Dim dbl_MaleN As Double = 0
        Dim dbl_FemaleN As Double = 0
        Dim dbl_TotalN As Double = 0

        ' The largest age classes are recomputed from the model tables here rather than passed
        ' down from AgePyramidCreate. The model tables must not change between the two steps, or
        ' the sums will cover different rows from those that were filled.
        dg_AP_CalculateCommon(dg_AgePyramid, GetLargestMaleAgeClass(), _
            GetLargestFemaleAgeClass(), dbl_MaleN, dbl_FemaleN, dbl_TotalN)

        tbx_AgePyramid.Text = "Total Population Size (N): " & dbl_TotalN & _
                             vbCrLf & "Male N: " & dbl_MaleN & _
                             vbCrLf & "Female N: " & dbl_FemaleN

        ' Passing 0 as both starting maxima lets the chart's axis range come purely from the grid
        ' values.
        ch_AP_UpdateCommon(GetLargestMaleAgeClass(), GetLargestFemaleAgeClass(), _
            0, 0, dg_AgePyramid, ch_AgePyramid)

    End Sub

    ''' <summary>
    ''' Sums column 1 over rows 0 to the male last index and column 2 over rows 0 to the female last
    ''' index, then adds the two. For example, male values 10, 8, 5 and female values 12, 9 give
    ''' MaleN 23, FemaleN 21 and TotalN 44. A last index of -1 skips that sex's loop.
    ''' </summary>
    Private Shared Sub dg_AP_CalculateCommon(ByVal dg_Grid As DataGrid, _
        ByVal i_LargestMaleAgeClass As Integer, ByVal i_LargestFemaleAgeClass As Integer, _
        ByRef dbl_MaleN As Double, ByRef dbl_FemaleN As Double, _
        ByRef dbl_TotalN As Double)

        For i_MaleIndex As Integer = 0 To i_LargestMaleAgeClass
            dbl_MaleN += CastFunctions.SafeDouble(dg_Grid(i_MaleIndex, 1))
        Next

        For i_FemaleIndex As Integer = 0 To i_LargestFemaleAgeClass
            dbl_FemaleN += CastFunctions.SafeDouble(dg_Grid(i_FemaleIndex, 2))
        Next

        dbl_TotalN = dbl_MaleN + dbl_FemaleN

    End Sub

    ''' <summary>
    ''' Draws the pyramid as two series over (larger index + 1) points. Male values are negated so
    ''' they plot left of zero, while female values stay positive. Rows beyond a sex's own last
    ''' index are not written by this method for that series. The max parameters act as starting
    ''' floors for the search.
    ''' </summary>
    Private Shared Sub ch_AP_UpdateCommon(ByVal i_LargestMaleAgeClass As Integer, _
        ByVal i_LargestFemaleAgeClass As Integer, ByVal dbl_MaleMaxValue As Double, _
        ByVal dbl_FemaleMaxValue As Double, ByVal dg_Grid As DataGrid, ByVal ch_Chart As Chart)

        Dim dbl_MaxValue As Double
        Dim dbl_MaleValue As Double
        Dim dbl_FemaleValue As Double

        Dim i_LargestAgeClass As Integer = Math.Max(i_LargestMaleAgeClass, i_LargestFemaleAgeClass)

        ch_Chart.ClearData(ClearDataFlag.Data)
        ch_Chart.OpenData(COD.Values, 2, i_LargestAgeClass + 1)

        ch_Chart.Series(0).Color = Color.Blue
        ch_Chart.Series(0).Legend = "Males"
        ch_Chart.Series(1).Color = Color.Red
        ch_Chart.Series(1).Legend = "Females"

        For i_AgeClass As Integer = 0 To i_LargestMaleAgeClass
            dbl_MaleValue = CastFunctions.SafeDouble(dg_Grid(i_AgeClass, 1))
            ch_Chart.Value(0, i_AgeClass) = -dbl_MaleValue
            dbl_MaleMaxValue = Math.Max(dbl_MaleMaxValue, dbl_MaleValue)
        Next

        For i_AgeClass As Integer = 0 To i_LargestFemaleAgeClass
            dbl_FemaleValue = CastFunctions.SafeDouble(dg_Grid(i_AgeClass, 2))
            ch_Chart.Value(1, i_AgeClass) = dbl_FemaleValue
            dbl_FemaleMaxValue = Math.Max(dbl_FemaleMaxValue, dbl_FemaleValue)
        Next

        ' The Y axis is made symmetric around zero at the larger maximum plus 1. A male maximum of
        ' 10 and a female maximum of 12 give an axis from -13 to 13, so neither side touches the
        ' edge.
        dbl_MaxValue = Math.Max(dbl_MaleMaxValue, dbl_FemaleMaxValue) + 1

        ch_Chart.AxisX.Min = 0
        ch_Chart.AxisY.Min = -dbl_MaxValue
        ch_Chart.AxisY.Max = dbl_MaxValue

        ch_Chart.CloseData(COD.Values)

    End Sub

#End Region 'Age Pyramid

#Region "Modifier Options"

    ''' <summary>
    ''' Toggles genetics on its own. Switching it off here does not switch off the genetic
    ''' management or inbreeding options that can force it on.
    ''' </summary>
    Private Sub btn_MO_Genetics_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_MO_Genetics.Click

        ButtonFunctions.Toggle_ONOFF(btn_MO_Genetics)

    End Sub

    Private Sub btn_MO_AP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_MO_AP.Click

        ButtonFunctions.Toggle_ONOFF(btn_MO_AP)

    End Sub

    Private Sub btn_MO_Stdev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_MO_Stdev.Click

        ButtonFunctions.Toggle_ONOFF(btn_MO_Stdev)

    End Sub

    Private Sub btn_MO_TPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_MO_TPS.Click

        ButtonFunctions.Toggle_ONOFF(btn_MO_TPS)

    End Sub

    Private Sub btn_MO_GM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_MO_GM.Click

        ButtonFunctions.Toggle_ONOFF(btn_MO_GM)

        ' Turning the genetic management option on also forces genetics on. Turning it off leaves
        ' genetics as it is.
        If ButtonFunctions.IsON(btn_MO_GM) Then
            ButtonFunctions.Button_ON(btn_MO_Genetics)
        End If

    End Sub

    Private Sub btn_MO_IE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_MO_IE.Click

        ButtonFunctions.Toggle_ONOFF(btn_MO_IE)

    End Sub

    Private Sub btn_MO_Cat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_MO_Cat.Click

        ButtonFunctions.Toggle_ONOFF(btn_MO_Cat)

    End Sub

    Private Sub btn_MO_ICE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_MO_ICE.Click

        ' Like genetic management, turning the inbreeding option on forces genetics on, while
        ' turning it off leaves genetics unchanged.
        ButtonFunctions.Toggle_ONOFF(btn_MO_ICE)

        If ButtonFunctions.IsON(btn_MO_ICE) Then
            ButtonFunctions.Button_ON(btn_MO_Genetics)
        End If

    End Sub

#Region "Target Population Size Tab"

    ''' <summary>
    ''' Enables every target population size input and marks Yes as selected (green, with No greyed
    ''' out). It then enables the TPS modifier button and switches it on, so the tab and the
    ''' modifier agree.
    ''' </summary>
    Private Sub btn_TPSYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_TPSYes.Click

        tbx_TPS.Enabled = True
        rbtn_TPSHard.Enabled = True
        rbtn_TPSYears.Enabled = True
        rbtn_TPSBirths.Enabled = True
        tbx_TPSYears.Enabled = True
        tbx_TPSBirths.Enabled = True
        tbx_TPSBasis.Enabled = True

        ButtonFunctions.Button_Green(btn_TPSYes)
        ButtonFunctions.Button_Smoke(btn_TPSNo)

        btn_MO_TPS.Enabled = True

        ButtonFunctions.Button_ON(btn_MO_TPS)

    End Sub

    ''' <summary>
    ''' Reverses the Yes handler. Disabling btn_MO_TPS as well as switching it off stops the
    ''' modifier from being toggled back on while the tab says No.
    ''' </summary>
    Private Sub btn_TPSNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_TPSNo.Click

        tbx_TPS.Enabled = False
        rbtn_TPSHard.Enabled = False
        rbtn_TPSYears.Enabled = False
        rbtn_TPSBirths.Enabled = False
        tbx_TPSYears.Enabled = False
        tbx_TPSBirths.Enabled = False
        tbx_TPSBasis.Enabled = False

        ButtonFunctions.Button_Smoke(btn_TPSYes)
        ButtonFunctions.Button_Green(btn_TPSNo)

        btn_MO_TPS.Enabled = False

        ButtonFunctions.Button_OFF(btn_MO_TPS)

    End Sub

#End Region 'Target Population Size Tab

#Region "Genetic Management Tab"

    ''' <summary>
    ''' Enables the four management sub-options and their two text fields. It switches the GM
    ''' modifier on, and also genetics, which management depends on.
    ''' </summary>
    Private Sub btn_GMYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_GMYes.Click

        btn_GM_MK.Enabled = True
        btn_GM_KI.Enabled = True
        btn_GM_ICE.Enabled = True
        btn_GM_PopMK.Enabled = True

        tbx_GM_KI.Enabled = True
        tbx_GM_ICE.Enabled = True

        ButtonFunctions.Button_Green(btn_GMYes)
        ButtonFunctions.Button_Smoke(btn_GMNo)

        btn_MO_GM.Enabled = True

        ButtonFunctions.Button_ON(btn_MO_GM)
        ButtonFunctions.Button_ON(btn_MO_Genetics)

    End Sub

    ''' <summary>
    ''' Disables the sub-options without changing their own on/off states. It switches the GM
    ''' modifier off but leaves genetics as it was.
    ''' </summary>
    Private Sub btn_GMNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_GMNo.Click

        btn_GM_MK.Enabled = False
        btn_GM_KI.Enabled = False
        btn_GM_ICE.Enabled = False
        btn_GM_PopMK.Enabled = False

        tbx_GM_KI.Enabled = False
        tbx_GM_ICE.Enabled = False

        ButtonFunctions.Button_Smoke(btn_GMYes)
        ButtonFunctions.Button_Green(btn_GMNo)

        btn_MO_GM.Enabled = False

        ButtonFunctions.Button_OFF(btn_MO_GM)

    End Sub

    Private Sub btn_GM_MK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_GM_MK.Click

        ButtonFunctions.Toggle_ONOFF(btn_GM_MK)

    End Sub

    Private Sub btn_GM_KI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_GM_KI.Click

        ButtonFunctions.Toggle_ONOFF(btn_GM_KI)

    End Sub

    Private Sub btn_GM_ICE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_GM_ICE.Click

        ButtonFunctions.Toggle_ONOFF(btn_GM_ICE)

    End Sub

    Private Sub btn_GM_PopMK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_GM_PopMK.Click

        ButtonFunctions.Toggle_ONOFF(btn_GM_PopMK)

    End Sub

#End Region 'Genetic Management Tab

#End Region 'Modifier Options

#Region "Import/Export Tab"

    ''' <summary>
    ''' Appends a copy of each selected row to the end of the table, copying every column by index.
    ''' It then renumbers column 0. The selected indexes are collected before any row is added, so
    ''' the appended rows cannot shift them. For example, with rows 1 to 4 and row 2 selected, a
    ''' copy of row 2 becomes row 5.
    ''' </summary>
    Private Shared Sub CopySelectedEntries(ByVal dg_Grid As DataGrid)

        Dim al_SelectedEntries As ArrayList
        Dim dt_Grid As DataTable
        Dim dr_Entry As DataRow
        Dim dr_NewEntry As DataRow
        Dim j_Index As Integer

        al_SelectedEntries = GetSelectedRows(dg_Grid)

        dt_Grid = CType(dg_Grid.DataSource, DataTable)

        For k As Integer = 0 To (al_SelectedEntries.Count - 1)
            dr_Entry = dt_Grid.Rows(CInt(al_SelectedEntries(k)))
            dr_NewEntry = dt_Grid.NewRow

            For j_Index = 0 To (dt_Grid.Columns.Count - 1)
                dr_NewEntry(j_Index) = dr_Entry(j_Index)
            Next

            dt_Grid.Rows.Add(dr_NewEntry)
        Next

        ReNumberRows(dg_Grid)

        For k As Integer = 0 To (al_SelectedEntries.Count - 1)
            ' Reselects the original rows after the additions. The new copies are not selected.
            dg_Grid.Select(CInt(al_SelectedEntries(k)))
        Next

    End Sub

    ''' <summary>
    ''' Removes rows from the highest selected index down, so each removal leaves the lower indexes
    ''' still valid. For example, with indexes 1 and 3 selected, 3 is removed before 1. Renumbering
    ''' afterwards closes the gaps in column 0.
    ''' </summary>
    Private Shared Sub RemoveSelectedEntries(ByVal dg_Grid As DataGrid)

        Dim al_SelectedEntries As ArrayList
        Dim dt_Grid As DataTable

        al_SelectedEntries = GetSelectedRows(dg_Grid)

        dt_Grid = CType(dg_Grid.DataSource, DataTable)

        For k As Integer = al_SelectedEntries.Count - 1 To 0 Step -1
            dt_Grid.Rows.RemoveAt(CInt(al_SelectedEntries(k)))
        Next

        ReNumberRows(dg_Grid)

    End Sub

    ''' <summary>
    ''' Returns the selected row indexes in ascending order, because the scan runs upward.
    ''' RemoveSelectedEntries relies on that order when it walks the list backwards.
    ''' </summary>
    Private Shared Function GetSelectedRows(ByVal dg_Grid As DataGrid) As ArrayList

        Dim dt_Grid As DataTable

        dt_Grid = CType(dg_Grid.DataSource, DataTable)

        Dim al_SelectedEntries As New ArrayList

        For i_Index As Integer = 0 To (dt_Grid.Rows.Count - 1)
            If dg_Grid.IsSelected(i_Index) = True Then
                al_SelectedEntries.Add(i_Index)
            End If
        Next

        Return al_SelectedEntries

    End Function

    ''' <summary>
    ''' Writes 1-based sequence numbers into column 0 through the grid indexer, so the numbers
    ''' always match the row order after a copy or a removal.
    ''' </summary>
    Private Shared Sub ReNumberRows(ByVal dg_Grid As DataGrid)

        Dim dt_Grid As DataTable

        dt_Grid = CType(dg_Grid.DataSource, DataTable)

        For i_Index As Integer = 0 To (dt_Grid.Rows.Count - 1)
            dg_Grid(i_Index, 0) = i_Index + 1
        Next

    End Sub

#Region "Natural Survival Parameters (Qx) and Productivity (PB)"

    ''' <summary>
    ''' Chooses the male table, the female table or both, based on the sex text. For "Both", the
    ''' result is the lower minimum and the higher maximum of the two sexes. For example, male Qx
    ''' 0.1 to 0.3 and female Qx 0.05 to 0.2 give 0.05 to 0.3. Any other text leaves the ByRef
    ''' outputs as the caller passed them.
    ''' </summary>
    Private Sub GetQxPBValues(ByVal str_Sex As String, ByVal i_MinAge As Integer, _
        ByVal i_MaxAge As Integer, ByRef dbl_MinQx As Double, ByRef dbl_MaxQx As Double, _
        ByRef dbl_MinPB As Double, ByRef dbl_MaxPB As Double)

        Dim dbl_MaleMinQx As Double
        Dim dbl_MaleMaxQx As Double
        Dim dbl_MaleMinPB As Double
        Dim dbl_MaleMaxPB As Double
        Dim dbl_FemaleMinQx As Double
        Dim dbl_FemaleMaxQx As Double
        Dim dbl_FemaleMinPB As Double
        Dim dbl_FemaleMaxPB As Double

        Select Case str_Sex
            Case "Male"
                GetQxPBValuesBySex(True, i_MinAge, i_MaxAge, dg_ModelMaleData, _
                    dbl_MinQx, dbl_MaxQx, dbl_MinPB, dbl_MaxPB)

            Case "Female"
                GetQxPBValuesBySex(False, i_MinAge, i_MaxAge, dg_ModelFemaleData, _
                    dbl_MinQx, dbl_MaxQx, dbl_MinPB, dbl_MaxPB)

            Case "Both"
                GetQxPBValuesBySex(True, i_MinAge, i_MaxAge, dg_ModelMaleData, _
                    dbl_MaleMinQx, dbl_MaleMaxQx, dbl_MaleMinPB, dbl_MaleMaxPB)

                GetQxPBValuesBySex(False, i_MinAge, i_MaxAge, dg_ModelFemaleData, _
                    dbl_FemaleMinQx, dbl_FemaleMaxQx, dbl_FemaleMinPB, dbl_FemaleMaxPB)

                dbl_MinQx = Math.Min(dbl_MaleMinQx, dbl_FemaleMinQx)
                dbl_MaxQx = Math.Max(dbl_MaleMaxQx, dbl_FemaleMaxQx)
                dbl_MinPB = Math.Min(dbl_MaleMinPB, dbl_FemaleMinPB)
                dbl_MaxPB = Math.Max(dbl_MaleMaxPB, dbl_FemaleMaxPB)
        End Select

    End Sub

    ''' <summary>
    ''' Collects Qx from column 1 and PB from column 3 for age classes i_MinAge to i_MaxAge
    ''' inclusive, sorts both lists, and takes the first and last elements. Male PB "YES" counts as
    ''' 1 and anything else as 0. i_MinAge must not exceed i_MaxAge, and both must be valid row
    ''' indexes, or indexing element 0 of an empty list throws.
    ''' </summary>
    Private Shared Sub GetQxPBValuesBySex(ByVal bool_IsMale As Boolean, _
        ByVal i_MinAge As Integer, ByVal i_MaxAge As Integer, ByVal dg_Grid As DataGrid, _
        ByRef dbl_MinQx As Double, ByRef dbl_MaxQx As Double, ByRef dbl_MinPB As Double, _
        ByRef dbl_MaxPB As Double)

        Dim dt_Grid As DataTable
        Dim al_QxValues As New ArrayList
        Dim al_PBValues As New ArrayList
        Dim str_PB As String
        Dim dbl_PB As Double
        Dim j_Index As Integer

        dt_Grid = CType(dg_Grid.DataSource, DataTable)

        For i_AgeClass As Integer = i_MinAge To i_MaxAge
            ' Qx cells are added as stored, without conversion, so the sort compares them by their
            ' own type. PB is converted to Double before it is added.
            al_QxValues.Add(dg_Grid(i_AgeClass, 1))
            If bool_IsMale Then
                str_PB = CastFunctions.SafeString(dg_Grid(i_AgeClass, 3))
                If str_PB = "YES" Then
                    dbl_PB = 1
                Else
                    dbl_PB = 0
                End If

            Else
                dbl_PB = CastFunctions.SafeDouble(dg_Grid(i_AgeClass, 3))
            End If

            al_PBValues.Add(dbl_PB)
        Next

        al_QxValues.Sort()
        al_PBValues.Sort()

        ' Both lists receive one entry per age class, so a single last index serves both of them.
        j_Index = al_QxValues.Count - 1

        dbl_MinQx = CDbl(al_QxValues(0))
        dbl_MaxQx = CDbl(al_QxValues(j_Index))
        dbl_MinPB = CDbl(al_PBValues(0))
        dbl_MaxPB = CDbl(al_PBValues(j_Index))

    End Sub

    ''' <summary>
    ''' Formats a range as "min-max", such as "0.1-0.3", or as a single value such as "0.2" when
    ''' both ends are equal.
    ''' </summary>
    Private Shared Function FormatQxPBValues(ByVal dbl_MinVal As Double, _
        ByVal dbl_MaxVal As Double) As String

        If dbl_MinVal <> dbl_MaxVal Then
            Return dbl_MinVal & "-" & dbl_MaxVal
        End If

        Return CStr(dbl_MinVal)

    End Function

#End Region 'Natural Survival Parameters (Qx) and Productivity (PB)

    ''' <summary>
    ''' Enables the import/export editing buttons and the grid. It then turns the IE modifier on,
    ''' following the same pattern as the other Yes handlers.
    ''' </summary>
    Private Sub btn_IEYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_IEYes.Click

        btn_AddIE.Enabled = True
        btn_CopyIE.Enabled = True
        btn_RemoveIE.Enabled = True
        btn_ClearIE.Enabled = True

        dg_ImportExport.Enabled = True

        ButtonFunctions.Button_Green(btn_IEYes)
        ButtonFunctions.Button_Smoke(btn_IENo)

        btn_MO_IE.Enabled = True

        ButtonFunctions.Button_ON(btn_MO_IE)

    End Sub

    ''' <summary>
    ''' Disables the editing controls and the IE modifier button, and switches that modifier off.
    ''' </summary>
    Private Sub btn_IENo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_IENo.Click

        btn_AddIE.Enabled = False
        btn_CopyIE.Enabled = False
        btn_RemoveIE.Enabled = False
        btn_ClearIE.Enabled = False

        dg_ImportExport.Enabled = False

        ButtonFunctions.Button_Smoke(btn_IEYes)
        ButtonFunctions.Button_Green(btn_IENo)

        btn_MO_IE.Enabled = False

        ButtonFunctions.Button_OFF(btn_MO_IE)

    End Sub

    ''' <summary>
    ''' Appends one row numbered count + 1. Columns 1, 2 and 4 start as empty text, and columns 3,
    ''' 5, 6 and 7 start at zero. Unlike the offspring buttons, this does not call SaveAll.
    ''' </summary>
    Private Sub btn_AddIE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_AddIE.Click

        Dim dr_ImportExport As DataRow
        Dim dt_ImportExport As DataTable
        Dim i_NumEntries As Integer

        dt_ImportExport = CType(dg_ImportExport.DataSource, DataTable)
        i_NumEntries = dt_ImportExport.Rows.Count

        dr_ImportExport = dt_ImportExport.NewRow

        dr_ImportExport.Item(0) = i_NumEntries + 1
        dr_ImportExport.Item(1) = ""
        dr_ImportExport.Item(2) = ""
        dr_ImportExport.Item(3) = 0
        dr_ImportExport.Item(4) = ""
        dr_ImportExport.Item(5) = 0
        dr_ImportExport.Item(6) = 0
        dr_ImportExport.Item(7) = 0

        ' Mono's DataGrid fails on a first row added to the empty table it shows, so the row is
        ' added with the grid unbound.
        dg_ImportExport.DataSource = Nothing
        dt_ImportExport.Rows.Add(dr_ImportExport)
        dg_ImportExport.DataSource = dt_ImportExport

    End Sub

    Private Sub btn_CopyIE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_CopyIE.Click

        CopySelectedEntries(dg_ImportExport)

    End Sub

    Private Sub btn_RemoveIE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_RemoveIE.Click

        RemoveSelectedEntries(dg_ImportExport)

    End Sub

    Private Sub btn_ClearIE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ClearIE.Click

        dg_ImportExport_Create(-1)

    End Sub

#End Region 'Import/Export Tab

#Region "Catastrophes Tab"

    ''' <summary>
    ''' Enables the catastrophe editing buttons, including the initial-values button, and switches
    ''' the catastrophe modifier on.
    ''' </summary>
    Private Sub btn_CatYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_CatYes.Click

        btn_AddCat.Enabled = True
        btn_CopyCat.Enabled = True
        btn_RemoveCat.Enabled = True
        btn_ClearCat.Enabled = True
        btn_InitialCat.Enabled = True

        dg_Catastrophes.Enabled = True

        ButtonFunctions.Button_Green(btn_CatYes)
        ButtonFunctions.Button_Smoke(btn_CatNo)

        btn_MO_Cat.Enabled = True

        ButtonFunctions.Button_ON(btn_MO_Cat)

    End Sub

    ''' <summary>
    ''' Disables the catastrophe controls and switches the catastrophe modifier off. Genetics is not
    ''' involved here.
    ''' </summary>
    Private Sub btn_CatNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_CatNo.Click

        btn_AddCat.Enabled = False
        btn_CopyCat.Enabled = False
        btn_RemoveCat.Enabled = False
        btn_ClearCat.Enabled = False
        btn_InitialCat.Enabled = False

        dg_Catastrophes.Enabled = False

        ButtonFunctions.Button_Smoke(btn_CatYes)
        ButtonFunctions.Button_Green(btn_CatNo)

        btn_MO_Cat.Enabled = False

        ButtonFunctions.Button_OFF(btn_MO_Cat)

    End Sub

    ''' <summary>
    ''' Adds a row with the same unbind, add and rebind sequence as the import/export table. Columns
    ''' 2, 5, 6 and 7 start as empty text, and the rest start at zero.
    ''' </summary>
    Private Sub btn_AddCat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_AddCat.Click

        Dim dr_Catastrophes As DataRow
        Dim dt_Catastrophes As DataTable
        Dim i_NumCat As Integer

        dt_Catastrophes = CType(dg_Catastrophes.DataSource, DataTable)
        i_NumCat = dt_Catastrophes.Rows.Count

        dr_Catastrophes = dt_Catastrophes.NewRow

        dr_Catastrophes.Item(0) = i_NumCat + 1
        dr_Catastrophes.Item(1) = 0
        dr_Catastrophes.Item(2) = ""
        dr_Catastrophes.Item(3) = 0
        dr_Catastrophes.Item(4) = 0
        dr_Catastrophes.Item(5) = ""
        dr_Catastrophes.Item(6) = ""
        dr_Catastrophes.Item(7) = ""
        dr_Catastrophes.Item(8) = 0

        dg_Catastrophes.DataSource = Nothing
        dt_Catastrophes.Rows.Add(dr_Catastrophes)
        dg_Catastrophes.DataSource = dt_Catastrophes

    End Sub

    Private Sub btn_CopyCat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_CopyCat.Click

        CopySelectedEntries(dg_Catastrophes)

    End Sub

    Private Sub btn_RemoveCat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_RemoveCat.Click

        RemoveSelectedEntries(dg_Catastrophes)

    End Sub

    Private Sub btn_ClearCat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ClearCat.Click

        dg_Catastrophes_Create(-1)

    End Sub

    ''' <summary>
    ''' After the table passes CatastrophesInvalid(False), fills columns 5 and 6 of each row with
    ''' the Qx range and PB range for the row's sex (column 2) and age span (columns 3 to 4). For
    ''' example, a "Female" row spanning ages 2 to 4, with Qx 0.1, 0.1, 0.2 and PB 0.5 in each row,
    ''' gets "0.1-0.2" and "0.5".
    ''' </summary>
    Private Sub btn_InitialCat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_InitialCat.Click

        Dim dt_Catastrophes As DataTable
        Dim i_MinAge As Integer
        Dim i_MaxAge As Integer
        Dim dbl_MinQx As Double
        Dim dbl_MaxQx As Double
        Dim dbl_MinPB As Double
        Dim dbl_MaxPB As Double
        Dim str_Sex As String

        If CatastrophesInvalid(False) Then
            Exit Sub
        End If

        dt_Catastrophes = CType(dg_Catastrophes.DataSource, DataTable)

        For i_Index As Integer = 0 To (dt_Catastrophes.Rows.Count - 1)
            str_Sex = CastFunctions.SafeString(dg_Catastrophes(i_Index, 2))

            i_MinAge = CastFunctions.SafeInteger(dg_Catastrophes(i_Index, 3))
            i_MaxAge = CastFunctions.SafeInteger(dg_Catastrophes(i_Index, 4))

            ' Resets the outputs for every row. A sex text other than Male, Female or Both leaves
            ' them untouched, so such a row shows "0" rather than the previous row's range.
            dbl_MinQx = 0.0
            dbl_MaxQx = 0.0
            dbl_MinPB = 0.0
            dbl_MaxPB = 0.0

            GetQxPBValues(str_Sex, i_MinAge, i_MaxAge, dbl_MinQx, dbl_MaxQx, _
                dbl_MinPB, dbl_MaxPB)

            dg_Catastrophes(i_Index, 5) = FormatQxPBValues(dbl_MinQx, dbl_MaxQx)
            dg_Catastrophes(i_Index, 6) = FormatQxPBValues(dbl_MinPB, dbl_MaxPB)

        Next
        ' Mono's DataGrid does not repaint cells written through its indexer (Windows does).
        dg_Catastrophes.Invalidate()

    End Sub

#Region "Inbreeding Tab"

    ''' <summary>
    ''' Enables the inbreeding editing controls and switches both the inbreeding modifier and
    ''' genetics on.
    ''' </summary>
    Private Sub btn_ICEYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ICEYes.Click

        btn_AddICE.Enabled = True
        btn_CopyICE.Enabled = True
        btn_RemoveICE.Enabled = True
        btn_ClearICE.Enabled = True
        btn_InitialICE.Enabled = True

        dg_Inbreeding.Enabled = True

        ButtonFunctions.Button_Green(btn_ICEYes)
        ButtonFunctions.Button_Smoke(btn_ICENo)

        btn_MO_ICE.Enabled = True

        ButtonFunctions.Button_ON(btn_MO_ICE)
        ButtonFunctions.Button_ON(btn_MO_Genetics)

    End Sub

    ''' <summary>
    ''' Switches the inbreeding modifier off but leaves genetics on, matching the genetic management
    ''' No handler.
    ''' </summary>
    Private Sub btn_ICENo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ICENo.Click

        btn_AddICE.Enabled = False
        btn_CopyICE.Enabled = False
        btn_RemoveICE.Enabled = False
        btn_ClearICE.Enabled = False
        btn_InitialICE.Enabled = False

        dg_Inbreeding.Enabled = False

        ButtonFunctions.Button_Smoke(btn_ICEYes)
        ButtonFunctions.Button_Green(btn_ICENo)

        btn_MO_ICE.Enabled = False

        ButtonFunctions.Button_OFF(btn_MO_ICE)

    End Sub

    ''' <summary>
    ''' Uses the same row layout and defaults as a catastrophe row, and the same unbound add.
    ''' </summary>
    Private Sub btn_AddICE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_AddICE.Click

        Dim dr_Inbreeding As DataRow
        Dim dt_Inbreeding As DataTable
        Dim i_NumEntries As Integer

        dt_Inbreeding = CType(dg_Inbreeding.DataSource, DataTable)
        i_NumEntries = dt_Inbreeding.Rows.Count

        dr_Inbreeding = dt_Inbreeding.NewRow

        dr_Inbreeding.Item(0) = i_NumEntries + 1
        dr_Inbreeding.Item(1) = 0
        dr_Inbreeding.Item(2) = ""
        dr_Inbreeding.Item(3) = 0
        dr_Inbreeding.Item(4) = 0
        dr_Inbreeding.Item(5) = ""
        dr_Inbreeding.Item(6) = ""
        dr_Inbreeding.Item(7) = ""
        dr_Inbreeding.Item(8) = 0

        dg_Inbreeding.DataSource = Nothing
        dt_Inbreeding.Rows.Add(dr_Inbreeding)
        dg_Inbreeding.DataSource = dt_Inbreeding

    End Sub

    Private Sub btn_CopyICE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_CopyICE.Click

        CopySelectedEntries(dg_Inbreeding)

    End Sub

    Private Sub btn_RemoveICE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_RemoveICE.Click

        RemoveSelectedEntries(dg_Inbreeding)

    End Sub

    Private Sub btn_ClearICE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ClearICE.Click

        ' Rebuilds the inbreeding table through its create routine with -1, the same argument the
        ' other Clear buttons use.
        dg_Inbreeding_Create(-1)

    End Sub

#End Region  'Inbreeding Tab

#End Region 'Catastrophes Tab

End Class
