''' <summary>
''' A progress bar that the readers and modelers step while they work (SingleSpeciesForm, SpaceRiskForm).
''' </summary>
Friend Interface IProgressBar
    Sub Increment()
    Sub Reset()
    Sub SetText(ByVal str_Text As String)
End Interface

''' <summary>
''' A form that redraws its result graph when the graph options change (OptionsControl).
''' </summary>
Friend Interface IGraph
    Sub Graph()
End Interface

''' <summary>
''' The setup form that the About page hands on to when Continue is pressed.
''' </summary>
Friend Interface ISetupForm
    Sub [Continue]()
End Interface

''' <summary>
''' How MessageFunctions reports: with message boxes, or silently, throwing on exclamations.
''' </summary>
Friend Enum MessageModes
    Normal
    SilentThrowOnExc
End Enum
