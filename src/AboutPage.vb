''' <summary>
''' Shows a page that fills its container with fixed title, credit and support text, and returns
''' control to the setup form when the continue button is clicked. The constructor keeps the
''' ISetupForm it receives, and the click handler later calls Continue on that same object, so the
''' page needs a form passed in at creation.
''' </summary>
Friend NotInheritable Class AboutPage

#Region " Methods "

#Region "   Constructor(s)  "
    ''' <summary>
    ''' InitializeComponent must run first because it creates the labels and button that the lines
    ''' below fill in.
    ''' </summary>
    Friend Sub New(ByVal form As ISetupForm)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
        Dock = DockStyle.Fill
        m_SetupForm = form

        ' The title and release labels are literal text, so a new release means editing these
        ' strings by hand.
        lbl_Title.Text = "ZooRisk 3.80"
        lbl_ReleaseDate.Text = "Release Date: January 31, 2008"
        ' Each ControlChars.NewLine starts a new line in the label, and two in a row leave a blank
        ' line between the groups.
        lbl_About.Text = "Programmed by:" & ControlChars.NewLine & _
            "Jordan Avery, Riverbend Wildlife Reserve" & ControlChars.NewLine & _
            "Casey Morgan, Riverbend Wildlife Reserve" & ControlChars.NewLine & ControlChars.NewLine & _
            "Development Team:" & ControlChars.NewLine & _
            "Taylor Reed, Ph.D., Riverbend Wildlife Reserve" & ControlChars.NewLine & _
            "Morgan Ellis, Ph.D., Riverbend Wildlife Reserve" & ControlChars.NewLine & _
            "Jamie Parker, Riverbend Wildlife Reserve" & ControlChars.NewLine & _
            "Robin Hayes, Ph.D., Riverbend Wildlife Reserve"
        lbl_Support.Text = "Supported by Institute of Museum and Library Services" & ControlChars.NewLine & _
            "Conservation Project IC-06-02-0131-02 and IC-06-06-0106-06" & ControlChars.NewLine & _
            ControlChars.NewLine & _
            "Additional support from:" & ControlChars.NewLine & _
            "Riverbend Wildlife Reserve" & ControlChars.NewLine & _
            "Chicago Zoological Society" & ControlChars.NewLine & _
            "Minnesota Zoological Garden" & ControlChars.NewLine & _
            "Smithsonian National Zoological Park" & ControlChars.NewLine & _
            "Association of Zoos and Aquariums" & ControlChars.NewLine & _
            "United Airlines."
        lbl_Dalmevan.Text = "The Northgate Institute for Species Survival at Riverbend Wildlife Reserve created the ZooRisk software with the assistance " & _
            "of many colleagues who contribute their expertise and time to the preservation of populations in zoos and aquariums."
    End Sub

#End Region

#Region "  Local Variables  "

    ''' <summary>
    ''' This is set once in the constructor and read only by the continue handler.
    ''' </summary>
    Private m_SetupForm As ISetupForm

#End Region

#Region "  Functions & Subroutines  "

    ''' <summary>
    ''' The page does nothing itself on click; it leaves it to the setup form to decide what comes
    ''' next.
    ''' </summary>
    Private Sub btn_Continue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Continue.Click
        m_SetupForm.Continue()
    End Sub


#End Region

#End Region

End Class
