''' <summary>
''' Supplies the user-facing text for warnings, validation errors and yes/no questions as read-only
''' shared properties, some taking arguments so one wording serves many fields, individuals, names
''' or age classes. Arguments are joined into the text as given; in Visual Basic a Nothing string
''' joins as empty text. GetSex turns the Boolean into "male" or "female", so one property covers
''' both sexes, and AgeClassExceedIndividual uses it twice. Multi-line messages are split with
''' vbNewLine. The properties only build text: none of them checks the Qx, breeding, age class or
''' naming rules that they describe.
''' </summary>
Friend NotInheritable Class Messages
    Friend Shared ReadOnly Property ThankYou() As String
        Get
            Return "Thank you for using ZooRisk."
        End Get
    End Property

    Friend Shared ReadOnly Property AgeClassAdded(ByVal i_OriginalMaxAgeClass As Integer) As String
        Get
            Return "You have added additional age classes to your model life table." & vbNewLine & _
            "Make sure to review your Qx and Reproductive values in particular the previous max age class " & i_OriginalMaxAgeClass & "."
        End Get
    End Property

    Friend Shared ReadOnly Property AgeClassExceedQxIndividual(ByVal bool_Male As Boolean, ByVal str_ID As String) As String
        Get
            Return "You have defined individual " & str_ID & " to be older than the " & GetSex(bool_Male) & " age class where Qx = 1." & vbNewLine & _
            "This individual will never die in the simulation runs."
        End Get
    End Property

    Friend Shared ReadOnly Property LoadProject() As String
        Get
            Return "You must select a project before attempting to load one."
        End Get
    End Property

    Friend Shared ReadOnly Property DeleteProject() As String
        Get
            Return "You must select a project before attempting to delete one."
        End Get

    End Property

    Friend Shared ReadOnly Property SelectProject() As String
        Get
            Return "You did not select a single species project."
        End Get
    End Property

    Friend Shared ReadOnly Property ValidField(ByVal str_Description As String) As String
        Get
            Return "Please enter a valid " & str_Description & "."
        End Get
    End Property

    Friend Shared ReadOnly Property SelectField(ByVal str_Description As String) As String
        Get
            Return "Please select " & str_Description & "."
        End Get
    End Property

    Friend Shared ReadOnly Property ProjectNameEmpty() As String
        Get
            Return "You did not input a project name."
        End Get
    End Property

    Friend Shared ReadOnly Property ProjectNameInvalid() As String
        Get
            Return "Your project name contains invalid characters." & vbNewLine & _
            "Please remove slashes, quotes, less than (<), greater than (>), pipe (|), and tabs."
        End Get
    End Property

    Friend Shared ReadOnly Property ScenarioNameEmpty() As String
        Get
            Return "You did not input a scenario name."
        End Get
    End Property

    Friend Shared ReadOnly Property ScenarioNameInvalid() As String
        Get
            Return "Your scenario name contains invalid characters." & vbNewLine & _
            "Please remove slashes, quotes, less than (<), greater than (>), pipe (|), and tabs."
        End Get
    End Property

    Friend Shared ReadOnly Property ScenarioAlreadyExist() As String
        Get
            Return "You are attempting to create a scenario that already exists."
        End Get
    End Property

    Friend Shared ReadOnly Property DateAfterDate(ByVal str_Description1 As String, ByVal str_Description2 As String) As String
        Get
            Return "Please enter a " & str_Description1 & " date is after your " & str_Description2 & " date."
        End Get
    End Property

    Friend Shared ReadOnly Property NumberLargerNumber(ByVal str_Description1 As String, ByVal str_Description2 As String) As String
        Get
            Return "You cannot enter " & str_Description1 & " that is larger than the " & str_Description2 & "."
        End Get
    End Property

    Friend Shared ReadOnly Property NotNegative(ByVal str_Description As String) As String
        Get
            Return "You cannot enter a negative " & str_Description & "."
        End Get
    End Property

    Friend Shared ReadOnly Property NonZero(ByVal str_Description As String) As String
        Get
            Return "You must enter a non-zero " & str_Description & "."
        End Get
    End Property

    Friend Shared ReadOnly Property OnlyPositive(ByVal str_Description As String) As String
        Get
            Return "You must enter a positive " & str_Description & "."
        End Get
    End Property

    Friend Shared ReadOnly Property BetweenZeroAndOne(ByVal str_Description As String) As String
        Get
            Return "The " & str_Description & " must be between 0 and 1."
        End Get
    End Property

    Friend Shared ReadOnly Property AgeClassExceed(ByVal bool_Male As Boolean) As String
        Get
            Return "You inputted an age that is larger than the max number of " & GetSex(bool_Male) & " age classes."
        End Get
    End Property

    Friend Shared ReadOnly Property AgeClassExceedIndividual(ByVal bool_Male As Boolean, ByVal str_ID As String) As String
        Get
            Return "You have defined individual " & str_ID & " to be older than the max number of " & GetSex(bool_Male) & " age classes." & vbNewLine & _
            "Please adjust the " & GetSex(bool_Male) & " life table before running your project."
        End Get
    End Property

    Friend Shared ReadOnly Property AgeClassDecrease() As String
        Get
            Return "You can not decrease the number of model age classes."
        End Get
    End Property

    Friend Shared ReadOnly Property QxAlready1() As String
        Get
            Return "Age classes after age class with Qx = 1 must have Qx = 0."
        End Get
    End Property

    Friend Shared ReadOnly Property Qx1Missing() As String
        Get
            Return "You must assign a Qx = 1 for an age class."
        End Get
    End Property

    Friend Shared ReadOnly Property Qx1Modify() As String
        Get
            Return "You cannot change the Qx for the age class with Qx = 1 or any age classes following."
        End Get
    End Property

    Friend Shared ReadOnly Property PBreedFemales() As String
        Get
            Return "You can only select prob. of breeding for females."
        End Get
    End Property

    Friend Shared ReadOnly Property PBreedModify() As String
        Get
            Return "You cannot change the prob. of breeding for the last age class with a non-zero prob. of breeding to 0 or change any age classes following."
        End Get
    End Property

    Private Shared Function GetSex(ByVal bool_Male As Boolean) As String
        If bool_Male Then Return "male" Else Return "female"
    End Function

    Friend Shared ReadOnly Property ProjectAlreadyExist() As String
        Get
            Return "You are attempting to create a project that already exists." & vbNewLine & _
            "Do you wish to proceed?"
        End Get
    End Property

    Friend Shared ReadOnly Property DeleteConfirm(ByVal str_Name As String) As String
        Get
            Return "Are you sure you wish to delete " & str_Name & "?"
        End Get
    End Property

    Friend Shared ReadOnly Property BeginProceed(ByVal str_Description As String) As String
        Get
            Return "You are about to begin " & str_Description & "." & vbNewLine & _
            "Are you sure you wish to proceed?"
        End Get
    End Property

    Friend Shared ReadOnly Property SaveProject() As String
        Get
            Return "Would you like to save your project?"
        End Get
    End Property

    Friend Shared ReadOnly Property ExitZooRisk() As String
        Get
            Return "Are you sure you wish to exit ZooRisk?"
        End Get
    End Property
End Class
