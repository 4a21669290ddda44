' Fills the About dialog's rich text box with program credits, funding acknowledgments, a usage
' notice, third-party component credits and citation text. All of it is assembled as one string in
' the constructor, so the dialog shows the same content every time it is opened. Option Strict
' rejects implicit narrowing conversions and late binding, and Option Explicit requires every
' variable to be declared, so the string concatenation below must use String operands throughout.
Option Strict On
Option Explicit On

''' <summary>
''' NotInheritable prevents any other class from deriving from the dialog, and Friend limits its use
''' to this assembly.
''' </summary>
Friend NotInheritable Class AboutForm

    ''' <summary>
    ''' Only code in the same assembly can create the dialog, and the constructor takes no arguments
    ''' because the content is fixed.
    ''' </summary>
    Friend Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' This assignment comes after InitializeComponent so that the designer has already set up
        ' rtbx_Main. The text assigned here replaces any Text value the designer gave the control.
        With Me.rtbx_Main
            ' The text is built with & and line continuations. ControlChars.NewLine is a carriage
            ' return plus line feed, and a doubled NewLine leaves a blank line between sections.
            ' To add a line, end the previous piece with & ControlChars.NewLine & _ and keep the
            ' final piece without a trailing continuation. Assigning Text gives plain text, so any
            ' bold or other rich formatting would have to go through the control's Rtf property or
            ' selection formatting instead.
            .Text = "ZooRisk 3.80, Release Date: January 31, 2008" & ControlChars.NewLine & ControlChars.NewLine & _
            "Programmers:" & ControlChars.NewLine & _
            "Jamie Rowe, Northfield Wildlife Park" & ControlChars.NewLine & _
            "Chris Dalton, Northfield Wildlife Park" & ControlChars.NewLine & ControlChars.NewLine & _
            "Development Team:" & ControlChars.NewLine & _
            "Pat Ellison, Ph.D., Northfield Wildlife Park" & ControlChars.NewLine & _
            "Dana Whitcomb, Ph.D., Northfield Wildlife Park" & ControlChars.NewLine & _
            "Robin Hale, Northfield Wildlife Park" & ControlChars.NewLine & _
            "Morgan Pryor, Ph.D., Northfield Wildlife Park" & ControlChars.NewLine & ControlChars.NewLine & _
            "Design Team:" & ControlChars.NewLine & _
            "Sam Carver, Ph.D., Eastbrook Zoo" & ControlChars.NewLine & _
            "Lee Fenwick, Ph.D., National Wildlife Preserve" & ControlChars.NewLine & _
            "Terry Vance, FAP Population Management Center" & ControlChars.NewLine & _
            "Jordan Blake, Northfield Wildlife Park" & ControlChars.NewLine & _
            "Casey Monroe, Ph.D., Southern Wildlife Park" & ControlChars.NewLine & _
            "Drew Halvorsen, Ph.D., Lakeside Wildlife Society" & ControlChars.NewLine & _
            "Kelly Stroud, M.S., FAP Population Management Center" & ControlChars.NewLine & _
            "Avery Quinn, M.S., FAP Population Management Center" & ControlChars.NewLine & _
            "Reese Holloway, M.S., FAP Population Management Center" & ControlChars.NewLine & _
            "Taylor Grant, M.S., Federation of Animal Parks" & ControlChars.NewLine & _
            "Jesse Marlow, Ph.D., Coastal City Wildlife Park" & ControlChars.NewLine & _
            "Cameron Ash M.S., Northern Wildlife Park" & ControlChars.NewLine & ControlChars.NewLine & _
            "Support for development of ZooRisk by:" & ControlChars.NewLine & _
            "Heritage Grants Office, Conservation Project XX-00-00-0000-00 and XX-00-00-0000-01" & ControlChars.NewLine & _
            "FAP's Conservation Endowment Fund" & ControlChars.NewLine & _
            "Northfield Wildlife Park" & ControlChars.NewLine & _
            "Lakeside Wildlife Society" & ControlChars.NewLine & _
            "Northern Wildlife Park" & ControlChars.NewLine & _
            "National Wildlife Preserve" & ControlChars.NewLine & _
            "Federation of Animal Parks (FAP)" & ControlChars.NewLine & _
            "Skyway Air" & ControlChars.NewLine & ControlChars.NewLine & _
            "ZooRisk is shareware that is distributed free of charge by the Northfield Wildlife Park.  The software and the manual are not guaranteed to be free of bugs and errors, and the user is responsible for insuring that the application of ZooRisk is appropriate to the problem at hand.  ZooRisk is owned and copyrighted by Northfield Wildlife Park, but not copy-protected.  Individuals can hereby make unlimited copies of ZooRisk for the purposes of population management, research, and education." & ControlChars.NewLine & ControlChars.NewLine & _
            "ZooRisk was made possible by the following components and their authors" & ControlChars.NewLine & ControlChars.NewLine & _
            "ChartFX.net" & ControlChars.NewLine & _
            "Author: SoftwareFX" & ControlChars.NewLine & _
            "Website: http://www.softwarefx.com" & ControlChars.NewLine & ControlChars.NewLine & _
            "Synfusion for Windows Forms" & ControlChars.NewLine & _
            "Author: Synfusion Inc." & ControlChars.NewLine & _
            "Website: http://www.syncfusion.com" & ControlChars.NewLine & ControlChars.NewLine & _
            "ZooRisk Icons by FOOOD, used with permission from FOOOD’s Icons" & ControlChars.NewLine & _
            "Website: http://www.foood.net/" & ControlChars.NewLine & ControlChars.NewLine & _
            "Manual citation: Whitcomb, DK, Ellison, PM, Hale, RA, and Rowe, JT.  2008.  ZooRisk: A Risk Assessment Tool.  Version 3.8 User’s Manual.  Northfield Wildlife Park.  Anytown, ST." & ControlChars.NewLine & ControlChars.NewLine & _
            "Software citation: Ellison, PM, Rowe, JT, Dalton, C, Whitcomb, DK, Hale, RA, and Pryor, MS.  2008.  ZooRisk: A Risk Assessment Tool.  Version 3.8.  Northfield Wildlife Park.  Anytown, ST."
        End With

    End Sub

End Class
