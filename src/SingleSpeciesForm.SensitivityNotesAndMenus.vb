' Validates the sensitivity analysis options and preview grids, loads and saves analysis notes,
' drives the progress bar for IProgressBar callers, and exits the application when the form closes
' if required. Both validators show a message and return True at the first rule that fails, so
' callers should go on only when they return False. The notes box Tag holds the notes file name
' between NotesManage and the save button. The progress bar Tag holds the text that the
' ValueChanged handler shows on the bar.
Imports System.Data.OleDb

Partial Friend NotInheritable Class SingleSpeciesForm
    Inherits System.Windows.Forms.Form
    Implements IGraph, IProgressBar

    'Utility

    'Notes

    'Sensitivity analysis

    Private Enum SA_Types As Integer
        MaleQx = 0
        FemaleQx = 1
        FemaleBreed = 2
    End Enum

#Region "Options"
    ''' <summary>
    ''' Reads fixed cells of the options grid's single entry: sex, min age, max age, change type,
    ''' then either a percent or a start, stop and increment. Each later check relies on the values
    ''' already checked above it.
    ''' </summary>
    Private Function SA_Options_Invalid() As Boolean

        'Checks the filling of the sensitivity analysis option table

        If dg_SA_Options.DataSource Is Nothing Then
            MessageFunctions.MsgExc("Sensitivity Analysis", "Please create and fill out the options table before proceeding.")
            Return True
        End If

        ' Decides which of the two value checks runs at the end.
        Dim uses_Percent As Boolean         'Percentages or actual values used to debug

        'Check Sex
        Dim cleaned_Sex As String = CastFunctions.SafeString(dg_SA_Options.Item(0, 0))
        If GlobalFunctions.IsFieldEmpty(cleaned_Sex) Then
            MessageFunctions.MsgExc("Sensitivity Analysis", Messages.SelectField("a sex"))
            Return True
        End If

        'Check ages
        Dim min_Age As Integer = CastFunctions.SafeInteger(dg_SA_Options.Item(0, 1))
        Dim max_Age As Integer = CastFunctions.SafeInteger(dg_SA_Options.Item(0, 2))
        ' Negative ages are rejected before the ordering check, so min 2 and max 5 passes, while
        ' min 5 and max 2 fails on ordering.
        If min_Age < 0 Or max_Age < 0 Then
            MessageFunctions.MsgExc("Sensitivity Analysis", Messages.NotNegative("age"))
            Return True
        End If
        If min_Age > max_Age Then
            MessageFunctions.MsgExc("Sensitivity Analysis", Messages.NumberLargerNumber("a min age", "max age"))
            Return True
        End If
        ' "Both" runs the male and the female age class checks.
        If cleaned_Sex = "Male" Or cleaned_Sex = "Both" Then
            If max_Age > GetLargestMaleAgeClass() Then
                MessageFunctions.MsgExc("Sensitivity Analysis", Messages.AgeClassExceed(True))
                Return True
            End If
        End If
        If cleaned_Sex = "Female" Or cleaned_Sex = "Both" Then
            If max_Age > GetLargestFemaleAgeClass() Then
                MessageFunctions.MsgExc("Sensitivity Analysis", Messages.AgeClassExceed(False))
                Return True
            End If
        End If

        'Check change
        Dim change_Type As String = CastFunctions.SafeString(dg_SA_Options.Item(0, 3))
        If GlobalFunctions.IsFieldEmpty(change_Type) Then
            MessageFunctions.MsgExc("Sensitivity Analysis", Messages.SelectField("a change type"))
            Return True
        End If
        If change_Type = "Mortality" Then
            If cleaned_Sex = "Male" Or cleaned_Sex = "Both" Then
                ' Uses >= rather than >, so max age may not reach the largest qx age class. If
                ' that class is 10, max age 9 passes and 10 fails.
                If max_Age >= GetLargestMaleQxAgeClass() Then
                    MessageFunctions.MsgExc("Sensitivity Analysis", Messages.Qx1Modify)
                    Return True
                End If
            End If
            If cleaned_Sex = "Female" Or cleaned_Sex = "Both" Then
                If max_Age >= GetLargestFemaleQxAgeClass() Then
                    MessageFunctions.MsgExc("Sensitivity Analysis", Messages.Qx1Modify)
                    Return True
                End If
            End If
        Else
            'Probability of breeding
            If cleaned_Sex <> "Female" Then
                MessageFunctions.MsgExc("Sensitivity Analysis", Messages.PBreedFemales)
                Return True
            End If
            If max_Age > GetLargestFemaleBreedAgeClass() Then
                MessageFunctions.MsgExc("Sensitivity Analysis", Messages.PBreedModify)
                Return True
            End If
        End If

        'Check use percent
        uses_Percent = CBool(dg_SA_Options.Tag)
        If uses_Percent Then
            'Check %
            Dim percent_Change As Double = CastFunctions.SafeDouble(dg_SA_Options.Item(0, 4))
            ' Only zero is rejected, so negative percent changes are allowed.
            If percent_Change = 0 Then
                MessageFunctions.MsgExc("Sensitivity Analysis", Messages.NonZero("percent change"))
                Return True
            End If
        Else
            'Check start/stop/increments
            Dim start_Value As Double = CastFunctions.SafeDouble(dg_SA_Options.Item(0, 4))
            Dim stop_Value As Double = CastFunctions.SafeDouble(dg_SA_Options.Item(0, 5))
            Dim increment_Value As Double = CastFunctions.SafeDouble(dg_SA_Options.Item(0, 6))
            ' Absolute values are proportions from 0 to 1 inclusive. For example, start 0.2, stop
            ' 0.6 and increment 0.1 passes, but increment 0 fails because it must be strictly
            ' positive.
            If start_Value < 0 Or start_Value > 1 Then
                MessageFunctions.MsgExc("Sensitivity Analysis", Messages.BetweenZeroAndOne("start value"))
                Return True
            End If
            If stop_Value < 0 Or stop_Value > 1 Then
                MessageFunctions.MsgExc("Sensitivity Analysis", Messages.BetweenZeroAndOne("stop value"))
                Return True
            End If
            If start_Value > stop_Value Then
                MessageFunctions.MsgExc("Sensitivity Analysis", Messages.NumberLargerNumber("a start value", "stop value"))
                Return True
            End If
            If increment_Value <= 0 Or increment_Value > 1 Then
                MessageFunctions.MsgExc("Sensitivity Analysis", Messages.BetweenZeroAndOne("increment"))
                Return True
            End If
        End If

        Return False
    End Function
#End Region

#Region "Preview"
    Private Function SA_Preview_Invalid() As Boolean

        'Checks the filling of the sensitivity analysis preview table

        If dg_SA_Preview.DataSource Is Nothing Then
            MessageFunctions.MsgExc("Sensitivity Analysis", "Please create and fill out the preview table before proceeding.")
            Return True
        End If

        Dim dt_Preview As DataTable = DirectCast(dg_SA_Preview.DataSource, DataTable)
        ' Checks the scenario name in each row of the bound table and stops at the first invalid
        ' one. An empty table passes.
        For row_Count As Integer = 0 To dt_Preview.Rows.Count - 1
            If NewScenarioNameInvalid(CastFunctions.SafeString(dg_SA_Preview.Item(row_Count, 0)), "Sensitivity Analysis") Then Return True
        Next

        Return False
    End Function
#End Region

#Region "Notes"
    Private Sub btn_SaveNotes_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles btn_SaveNotes.Click

        'Saves the notes for the analysis

        If GlobalFunctions.IsObject(Me.tbx_Notes.Tag) Then
            ' Writes only when NotesManage has stored a file name. After NotesClear the Tag is
            ' Nothing, so the button saves nothing.
            SaveFunctions.SaveNotes(CStr(Me.tbx_Notes.Tag), Me.tbx_Notes.Text)
        End If
    End Sub

    Private Sub NotesManage(ByVal str_FileName As String)

        'Manages the population of the notes

        Me.tbx_Notes.Clear()
        ' The file name is kept so that btn_SaveNotes_Click can later save to the same notes file.
        Me.tbx_Notes.Tag = str_FileName
        Me.tbx_Notes.Text = LoadFunctions.LoadNotes(str_FileName)
    End Sub

    Private Sub NotesClear()

        'Clears the notes

        Me.tbx_Notes.Clear()
        Me.tbx_Notes.Tag = Nothing
    End Sub
#End Region

#Region "Progress bar"
    ''' <summary>
    ''' Wraps instead of clamping. With value 98, maximum 100 and increment 5, the bar returns to 0,
    ''' while increment 2 reaches exactly 100.
    ''' </summary>
    Private Sub IProgressBar_Increment(ByVal i_Increment As Integer)

        'Increment the progress bar

        If Me.pbar_Main.Value + i_Increment > Me.pbar_Main.Maximum Then
            Me.pbar_Main.Value = 0
        Else
            Me.pbar_Main.Value += i_Increment
        End If
    End Sub

    Private Sub IProgressBar_Increment() Implements IProgressBar.Increment

        'Increment the progress bar by one

        IProgressBar_Increment(1)
    End Sub

    Private Sub IProgressBar_Reset() Implements IProgressBar.Reset

        'Reset the progress bar 

        Me.pbar_Main.Tag = Nothing          'Reset text
        ' The Tag is cleared before the increment, so the ValueChanged handler this raises shows
        ' empty text before the value returns to 0.
        IProgressBar_Increment()      'Force value changed
        Me.pbar_Main.Value = 0          'Reset to default
    End Sub

    ''' <summary>
    ''' The text is only stored here. It appears on the bar the next time the value changes and the
    ''' ValueChanged handler runs.
    ''' </summary>
    Private Sub IProgressBar_SetText(ByVal str_Text As String) _
                                     Implements IProgressBar.SetText

        'Set the progress bar text

        Me.pbar_Main.Tag = str_Text
    End Sub

    ''' <summary>
    ''' Supplies the bar's display text from its Tag and uses an empty string when no text has been
    ''' set.
    ''' </summary>
    Private Sub pbar_Main_ValueChanged(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Tools.ProgressBarValueChangedEventArgs) Handles pbar_Main.ValueChanged
        Dim cur_Text As String

        'Gets the string to format the progress bar with

        If Me.pbar_Main.Tag Is Nothing Then
            cur_Text = ""
        Else
            cur_Text = CStr(Me.pbar_Main.Tag)
        End If

        'Set text
        e.Text = cur_Text

        ' Marks the event handled so the bar shows the text supplied here.
        e.Handled = True
    End Sub

#End Region

#Region "Menu"

    ''' <summary>
    ''' m_ExitOnClose defaults to True, so closing this form exits the application unless it has
    ''' been set to False first.
    ''' </summary>
    Private Sub SingleSpeciesForm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed

        'Exit application if required

        If m_ExitOnClose Then Application.Exit()
    End Sub
#End Region

End Class
