''' <summary>
''' Base class for the risk models. It holds the shared input ZI and the charting and
''' target-population helpers that the concrete models call.
''' </summary>
Friend MustInherit Class ZooRiskModeler
    Protected ZI As ZooRiskInput

    '********************************************************************************
    Protected Sub New(ByVal input As ZooRiskInput)
        '********************************************************************************

        ZI = input

    End Sub

    '********************************************************************************
    Protected Sub GraphDeterministic(ByVal i_Year As Integer, ByVal dbl_TN As Double, ByVal ch_Run As SoftwareFX.ChartFX.Chart)
        '********************************************************************************

        ch_Run.OpenData(SoftwareFX.ChartFX.COD.Values Or CType(128, SoftwareFX.ChartFX.COD), 1, 1)
        ' One point per call: the projected size for this year, labelled with the year in the
        ' legend.
        ch_Run.Value(0, 0) = dbl_TN
        ch_Run.Legend(0) = i_Year
        ch_Run.CloseData(SoftwareFX.ChartFX.COD.Values Or CType(128, SoftwareFX.ChartFX.COD))

        '*** Redraw the chart
        ch_Run.Refresh()

    End Sub

    '********************************************************************************
    Protected Sub GraphStochasticInit(ByVal i_NumbYears As Integer, ByVal i_NumbIterations As Integer, ByVal i_InitialN As Integer, ByVal ch_Run As SoftwareFX.ChartFX.Chart)
        '********************************************************************************
        Dim i As Integer

        '****Set up Run TN chart properties
        '*** Release any data back to the control
        ch_Run.ClearData(SoftwareFX.ChartFX.ClearDataFlag.AllData)

        '*** Set x-axis series limits
        ch_Run.AxisX.Min = 0
        ' The x-axis spans years 0 to i_NumbYears, which is i_NumbYears + 1 points, matching the
        ' values opened below.
        ch_Run.AxisX.Max = i_NumbYears

        '*** Set y-axis series limits
        ch_Run.AxisY.Min = 0
        ' Twice the starting size is only the first y range. AutoScale lets the axis grow when a
        ' run exceeds it.
        ch_Run.AxisY.Max = i_InitialN * 2

        ch_Run.AxisY.AutoScale = True

        '****Initialise the Run TN chart
        '*** Set the number of series to the number of iterations
        '*** Set the number of values to the number of years plus one
        ch_Run.OpenData(SoftwareFX.ChartFX.COD.Values Or CType(512, SoftwareFX.ChartFX.COD), i_NumbIterations, i_NumbYears + 1)

        '****Populate the legend with years 0 to i_NumbYears
        For i = 0 To i_NumbYears
            ' One label per year point, so label i is year i.
            ch_Run.Legend(i) = i
        Next i

        '****Colour each series blue
        '*** Loop through all series
        For i = 0 To i_NumbIterations - 1
            ' Every iteration is drawn in the same colour, so runs read as a cloud rather than as
            ' separate series.
            ch_Run.Series(i).Color = Color.Blue
        Next

        ch_Run.CloseData(SoftwareFX.ChartFX.COD.Values Or CType(512, SoftwareFX.ChartFX.COD))

    End Sub

    '********************************************************************************
    Protected Sub GraphStochasticUpdate(ByVal i_Iteration As Integer, ByVal al_TotalN As ArrayList, ByVal ch_Run As SoftwareFX.ChartFX.Chart)
        '********************************************************************************
        Dim i As Integer

        ch_Run.OpenData(SoftwareFX.ChartFX.COD.Values, 0, 0)

        '****Loop through each year of each iteration captured in dynamic array
        '****for N and write to the Run TN chart
        For i = 0 To al_TotalN.Count - 1
            ' i_Iteration counts from 1, so it is stored as series i_Iteration - 1. al_TotalN must
            ' hold no more than i_NumbYears + 1 entries, the point count set in
            ' GraphStochasticInit. Values are rounded to Integer by CInt.
            ch_Run.Value(i_Iteration - 1, i) = CInt(al_TotalN(i))
        Next i

        ch_Run.CloseData(SoftwareFX.ChartFX.COD.Values)

        '*** Redraw the chart
        ch_Run.Refresh()

    End Sub

    '********************************************************************************
    Protected Function CalculateTPS(ByVal i_ModelYears As Integer, ByVal i_InitialN As Integer) As ArrayList
        '********************************************************************************
        Dim dbl_TPS As Double
        ' Returns i_ModelYears + 1 Doubles, one for each year from 0 to i_ModelYears. A negative
        ' g_i_TPSYears gives a flat g_i_TPS every year. Otherwise the size ramps linearly from
        ' i_InitialN and reaches g_i_TPS at year g_i_TPSYears, staying there afterwards. For
        ' example, with an initial size of 100, a TPS of 200 and 10 TPS years, year 5 is 150. When
        ' g_i_TPSYears is 0, every year takes the first branch, so the division is never reached.
        Dim d_TPSSlope As Double
        Dim alTPS As New ArrayList
        Dim i As Integer

        '****Calculate the expected population size for each year of the analysis
        For i = 0 To i_ModelYears

            '*** Local variable that holds the population size for a given analysis year
            '*** Initialise as the current constant TPS value
            dbl_TPS = ZI.g_i_TPS

            '*** If the TPS is being changed (not default)
            If ZI.g_i_TPSYears >= 0 Then

                '*** If the current model year is after the completion of the scheduled
                '*** change in TPS then set dbl_TPS to the new TPS value
                If (i >= ZI.g_i_TPSYears) Then
                    dbl_TPS = ZI.g_i_TPS

                    '*** Otherwise calculate what the TPS is expected to be for the
                    '*** current model year
                Else

                    '*** Calculate the slope required to adjust from the initial population
                    '*** size to the required TPS by the given year
                    d_TPSSlope = (ZI.g_i_TPS - i_InitialN) / ZI.g_i_TPSYears
                    '*** Apply the slope to the y-intercept, which is the current year
                    dbl_TPS = (d_TPSSlope * i) + i_InitialN
                End If

            End If

            '*** Store the TPS for the given year of the analysis in the dynamic array
            alTPS.Add(dbl_TPS)
        Next i
        Return alTPS

    End Function
End Class
