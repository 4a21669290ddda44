Module MainModule
    'Store global files for reference.


    'Application Configuration
    Friend Const ApplicationName As String = "ZooRisk"
    Friend Const ApplicationCompany As String = "Northwind Wildlife Park"
    Friend Const ApplicationVersion As String = "3.80"
    Friend Const ApplicationReleaseDate As String = "January 31, 2008"
    Friend ApplicationDirectory As String
    Friend SingleSpeciesDirectory As String
    Friend SpaceAndRiskDirectory As String
    Friend ApplicationFilesDirectory As String

    'Store current project properties and files.
    Friend CurrentProjectDirectory As String
    Friend CurrentScenario As String

    Friend RandomGenerator As New Random

    'All studbook data
    Friend SD As StudbookData


    ''' <summary>
    ''' Entry point for the application.
    ''' </summary>
    <STAThread()> _
    Friend Sub Main()
        'Show a splash screen, erase it and show the SetupForm.
        Dim frm_Splash As New SplashForm
        frm_Splash.Show()
        Application.DoEvents()
        Threading.Thread.Sleep(1000)
        frm_Splash.Close()

        ApplicationDirectory = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
        SingleSpeciesDirectory = ApplicationDirectory + "\Single Species Projects\"
        SpaceAndRiskDirectory = ApplicationDirectory + "\Space and Risk Projects\"
        ApplicationFilesDirectory = ApplicationDirectory + "\Application Files\"
        System.IO.Directory.CreateDirectory(SingleSpeciesDirectory)
        System.IO.Directory.CreateDirectory(SpaceAndRiskDirectory)

        Dim SF As New SetupForm
        SF.Show()
        Application.Run()
    End Sub

End Module
