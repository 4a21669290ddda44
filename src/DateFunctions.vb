''' <summary>
''' Age in years is the whole days between two dates divided by 365.25, and the age class is its
''' floor, so 730 days gives 1.998 and class 1.
''' </summary>
Friend NotInheritable Class DateFunctions

    Friend Const DaysInYear As Double = 365.25

    Friend Shared Function CalculateAgeClass(ByVal dte_Start As Date, _
            ByVal dte_End As Date) As Integer
        Return (CInt(Int(CalculateAgeInYears(dte_Start, dte_End))))
    End Function

    Friend Shared Function CalculateAgeInYears(ByVal dte_Start As Date, _
            ByVal dte_End As Date) As Double
        Return (CalculateAgeInDays(dte_Start, dte_End) / DaysInYear)
    End Function

    Private Shared Function CalculateAgeInDays(ByVal dte_Start As Date, _
            ByVal dte_End As Date) As Integer
        ' Days drops any partial day.
        Return (dte_End.Subtract(dte_Start).Days)
    End Function

End Class
