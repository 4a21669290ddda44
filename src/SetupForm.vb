Imports System.IO

Partial Friend NotInheritable Class SetupForm
	Inherits Form
	Implements ISetupForm

	''' <summary>
	''' Stays True until a project form has been shown, so closing the setup screen any other way
	''' ends the application in SetupForm_Closed.
	''' </summary>
	Private m_ExitOnClose As Boolean = True				'flag to determine exit action for this form on close

	Friend Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

		'dock cover and measures pages into some tabpages
		tpg_About.Controls.Add(New AboutPage(Me))

		'clear scenario dialog flag
		MainModule.SD = Nothing

	End Sub

	Private Sub SetupForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

		' Matches the designer default of tct_Setup showing its first page, tpg_SSPCreate.
		tsb_SSPCreate.Checked = True

		lvw_SSPLoad_Refresh()
		lvw_SRAPCreateAvailable_Refresh()
		lvw_SRAPCreateLoaded_Refresh()
		lvw_SRAPLoad_Refresh()

	End Sub

	''' <summary>
	''' Reached through ISetupForm. The AboutPage built in the constructor receives this form as its
	''' owner.
	''' </summary>
	Private Sub [Continue]() Implements ISetupForm.[Continue]
		tct_Main.SelectedTab = tpg_Setup

	End Sub

	Private Sub ts_Setup_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ts_Setup.ItemClicked
		' Separators also raise ItemClicked. The type test keeps them from clearing every checked
		' button.
		If TypeOf (e.ClickedItem) Is ToolStripButton Then
			tsb_SSPCreate.Checked = False
			tsb_SSPLoad.Checked = False
			tsb_SRAPCreate.Checked = False
			tsb_SRAPLoad.Checked = False
			tsb_SunBears.Checked = False

			If e.ClickedItem Is tsb_SSPCreate Then
				tsb_SSPCreate.Checked = True
				' tct_Setup has its tab headers shrunk to 1x1, so these toolbar buttons are the
				' only way to switch pages.
				tct_Setup.SelectedTab = tpg_SSPCreate
			ElseIf e.ClickedItem Is tsb_SSPLoad Then
				tsb_SSPLoad.Checked = True
				tct_Setup.SelectedTab = tpg_SSPLoad
			ElseIf e.ClickedItem Is tsb_SRAPCreate Then
				tsb_SRAPCreate.Checked = True
				tct_Setup.SelectedTab = tpg_SRAPCreate
			ElseIf e.ClickedItem Is tsb_SRAPLoad Then
				tsb_SRAPLoad.Checked = True
				tct_Setup.SelectedTab = tpg_SRAPLoad
			ElseIf e.ClickedItem Is tsb_SunBears Then
				tsb_SunBears.Checked = True
				tct_Setup.SelectedTab = tpg_SunBears
			End If
		End If
	End Sub

	''' <summary>
	''' The four lists are filled in step, so index i in each refers to the same project folder.
	''' Every subfolder of str_Directory counts as a project. An empty folder leaves the lists
	''' empty.
	''' </summary>
	Private Shared Sub GetAllProjectsInfo( _
		ByVal str_Directory As String, _
		ByVal al_Names As ArrayList, _
		ByVal al_Created As ArrayList, _
		ByVal al_Modified As ArrayList, _
		ByVal al_Descriptions As ArrayList)
        'from a given directory (eg ProgData/SingleSpeciesProjects/)
        'get all project names, creation dates, modification dates and project descriptions

        Dim str_Dir As String

        'populate item object for each directory
        For Each str_Dir In Directory.GetDirectories(str_Directory)
            ' Path.GetFileName returns the last folder name, e.g.
            ' "...\SingleSpeciesProjects\Lions" gives "Lions".
            al_Names.Add(Path.GetFileName(str_Dir))
            al_Created.Add(Directory.GetCreationTime(str_Dir))
            al_Modified.Add(Directory.GetLastWriteTime(str_Dir))
            ' The project path is passed with a trailing backslash.
            al_Descriptions.Add(LoadFunctions.Load_PROD(str_Dir & "\"))
        Next

    End Sub

    ''' <summary>
    ''' al_Created, al_Modified and al_Descriptions must hold at least al_Names.Count items. Subitem
    ''' order (name, created, modified, description) must match the column headers and the indices
    ''' used by ListViewItemComparer.
    ''' </summary>
    Private Shared Sub UpdateProjectLists( _
		ByVal al_Names As ArrayList, _
		ByVal al_Created As ArrayList, _
		ByVal al_Modified As ArrayList, _
		ByVal al_Descriptions As ArrayList, _
		ByVal lvw As ListView)

        Dim lvi As ListViewItem
        Dim i As Integer

        lvw.Items.Clear()

        For i = 0 To al_Names.Count - 1
            lvi = New ListViewItem
            lvi.Text = CStr(al_Names.Item(i))
            lvi.SubItems.Add(CStr(al_Created.Item(i)))
            lvi.SubItems.Add(CStr(al_Modified.Item(i)))
            lvi.SubItems.Add(CStr(al_Descriptions.Item(i)))
            lvw.Items.Add(lvi)
        Next

    End Sub

    Private Sub lvw_SSPLoad_Refresh()

        Dim al_Names As New ArrayList
        Dim al_Created As New ArrayList
        Dim al_Modified As New ArrayList
        Dim al_Descriptions As New ArrayList

        ' Paths are built by plain concatenation elsewhere in this form, so SingleSpeciesDirectory
        ' must end with a separator.
        GetAllProjectsInfo(SingleSpeciesDirectory, al_Names, al_Created, al_Modified, al_Descriptions)
        UpdateProjectLists(al_Names, al_Created, al_Modified, al_Descriptions, lvw_SSPLoad)

    End Sub

    Private Sub lvw_SRAPCreateAvailable_Refresh()

        Dim al_Names As New ArrayList
        Dim al_Created As New ArrayList
        Dim al_Modified As New ArrayList
        Dim al_Descriptions As New ArrayList

        GetAllProjectsInfo(SingleSpeciesDirectory, al_Names, al_Created, al_Modified, al_Descriptions)
        UpdateProjectLists(al_Names, al_Created, al_Modified, al_Descriptions, lvw_SRAPCreateAvailable)

    End Sub

    ''' <summary>
    ''' The loaded list is only cleared, never rebuilt from disk, so any selection made for a
    ''' combined project is discarded.
    ''' </summary>
    Private Sub lvw_SRAPCreateLoaded_Refresh()

        lvw_SRAPCreateLoaded.Items.Clear()

    End Sub

    Private Sub lvw_SRAPLoad_Refresh()

        Dim al_Names As New ArrayList
        Dim al_Created As New ArrayList
        Dim al_Modified As New ArrayList
        Dim al_Descriptions As New ArrayList

        GetAllProjectsInfo(SpaceAndRiskDirectory, al_Names, al_Created, al_Modified, al_Descriptions)
        UpdateProjectLists(al_Names, al_Created, al_Modified, al_Descriptions, lvw_SRAPLoad)

    End Sub

    Private Sub lvw_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs) _
	 Handles lvw_SSPLoad.ColumnClick, _
	 lvw_SRAPCreateAvailable.ColumnClick, _
	 lvw_SRAPCreateLoaded.ColumnClick, _
	 lvw_SRAPLoad.ColumnClick

        Dim lvw As ListView

        lvw = CType(sender, ListView)
        ' A new comparer is assigned on every header click, so the list is re-sorted ascending
        ' each time. There is no descending toggle.
        lvw.ListViewItemSorter = New ListViewItemComparer(e.Column)

    End Sub

    Private NotInheritable Class ListViewItemComparer
        Implements System.Collections.IComparer

        Private m_Col As Integer

        Friend Sub New(ByVal i_Col As Integer)
            m_Col = i_Col

        End Sub

        ''' <summary>
        ''' Columns 0 and 3 compare as text. Columns 1 and 2 parse the displayed text back with
        ''' CDate, so they depend on UpdateProjectLists writing the dates with CStr in the same
        ''' culture. Any other column index returns 0, so its items compare as equal.
        ''' </summary>
        Private Function Compare( _
         ByVal x As Object, _
         ByVal y As Object) _
         As Integer Implements IComparer.Compare
            Select Case m_Col
                Case 0, 3
                    Return String.Compare( _
                     CType(x, ListViewItem).SubItems(m_Col).Text, _
                     CType(y, ListViewItem).SubItems(m_Col).Text)
                Case 1, 2
                    Return Date.Compare( _
                     CDate(CType(x, ListViewItem).SubItems(m_Col).Text), _
                     CDate(CType(y, ListViewItem).SubItems(m_Col).Text))
            End Select
        End Function

    End Class

    Private Sub btn_SSPCreate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_SSPCreate.Click

        Dim newProjectName As String
        Dim newProjectDescription As String
        Dim newProjectDirectory As String
        Dim sf As SingleSpeciesForm

        'check if project name is empty or invalid before proceeding

        newProjectName = tbx_SSPName.Text
        newProjectDescription = tbx_SSPDescription.Text

        ' Both name checks run before any directory is deleted or created.
        If GlobalFunctions.IsFieldEmpty(newProjectName) Then
            MessageFunctions.MsgExc(Nothing, Messages.ProjectNameEmpty)
            Exit Sub
        End If

        If DirectoryFunctions.NameInvalid(newProjectName) Then
            MessageFunctions.MsgExc(Nothing, Messages.ProjectNameInvalid)
            Exit Sub
        End If

        'project name and description are not problematic, so check if 
        'project with same name already exists - if so remove all contents

        newProjectDirectory = SingleSpeciesDirectory & newProjectName

        ' After the user confirms, the existing project folder and all its contents are deleted
        ' before being recreated. Nothing is kept.
        If Directory.Exists(newProjectDirectory) Then

            'project exists, ask if user wants to overwrite data

            If MessageFunctions.MsgNo(Messages.ProjectAlreadyExist) Then Exit Sub

            'user confirmed to overwrite, delete project directory and its contents

            Directory.Delete(newProjectDirectory, True)

        End If

        'create project directory
        Directory.CreateDirectory(newProjectDirectory)

        'create subdirectories
        Directory.CreateDirectory(newProjectDirectory & "\" & "Scenarios" & "\" & "Baseline")
        ' CreateDirectory creates missing parent folders and does not fail when the folder already
        ' exists.
        Directory.CreateDirectory(newProjectDirectory & "\" & "Scenarios" & "\" & "Baseline" & "\" & "Notes")
        Directory.CreateDirectory(newProjectDirectory & "\" & "Scenarios" & "\" & "Baseline" & "\" & "Results")
        Directory.CreateDirectory(newProjectDirectory & "\" & "Scenarios" & "\" & "Baseline" & "\" & "Results" & "\" & "Deterministic")
        Directory.CreateDirectory(newProjectDirectory & "\" & "Scenarios" & "\" & "Baseline" & "\" & "Results" & "\" & "Stochastic")
        Directory.CreateDirectory(newProjectDirectory & "\" & "Scenarios" & "\" & "Baseline" & "\" & "Results" & "\" & "Risk")
        Directory.CreateDirectory(newProjectDirectory & "\" & "Scenarios" & "\" & "Baseline" & "\" & "Results" & "\" & "Resilience")
        Directory.CreateDirectory(newProjectDirectory & "\" & "Scenarios" & "\" & "Baseline" & "\" & "Setup")

        'set current project directory
        CurrentProjectDirectory = newProjectDirectory

        'set current scenario in dialog
        CurrentScenario = "Baseline"

        'save project description to file
        SaveFunctions.Save_PROD(newProjectDescription)

        'create baseline single species project rev dates file
        SaveFunctions.SaveScenarios_PROD("Baseline")

        'create and show main single species project form
        sf = New SingleSpeciesForm(newProjectName)
        ' The new form is shown before this form closes. m_ExitOnClose must be cleared before
        ' Me.Close(), or the Closed handler exits the application.
        sf.Show()

        'service variable to prevent the application from 
        'shutting down when only the setup form is closed
        m_ExitOnClose = False

        'close the setup form
        Me.Close()

    End Sub

    Private Sub btn_SSPLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_SSPLoad.Click

        Dim loadProjectName As String
        Dim loadProjectDirectory As String
        Dim sf As SingleSpeciesForm

        'check if user has selected a project

        If lvw_SSPLoad.SelectedItems.Count = 0 Then
            MessageFunctions.MsgExc(Nothing, Messages.LoadProject)
            Exit Sub
        End If

        'set project name and directory variables
        loadProjectName = lvw_SSPLoad.SelectedItems(0).Text
        loadProjectDirectory = SingleSpeciesDirectory & loadProjectName

        'set current project directory
        CurrentProjectDirectory = loadProjectDirectory

        'set current scenario in dialog
        CurrentScenario = "Baseline"

        'create and show main single species project form
        sf = New SingleSpeciesForm(loadProjectName)
        ' Same order as in creation: show the project form, clear m_ExitOnClose, then close.
        sf.Show()

        'service variable to prevent the application from 
        'shutting down when only the setup form is closed
        m_ExitOnClose = False

        'close the setup form
        Me.Close()

    End Sub

    Private Sub btn_SSPDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_SSPDelete.Click

        Dim deleteProjectName As String
        Dim deleteProjectDirectory As String

        'check if user has selected a project

        If lvw_SSPLoad.SelectedItems.Count = 0 Then
            MessageFunctions.MsgExc(Nothing, Messages.DeleteProject)
            Exit Sub
        End If

        'set project name and directory variables
        deleteProjectName = lvw_SSPLoad.SelectedItems(0).Text

        'ask for confirmation
        If MessageFunctions.MsgNo(Messages.DeleteConfirm(deleteProjectName)) Then Exit Sub

        ' The folder name comes from the list text, which GetAllProjectsInfo took from the folder
        ' name, so the two always match.
        deleteProjectDirectory = SingleSpeciesDirectory & deleteProjectName

        'delete project directory and its contents
        Directory.Delete(deleteProjectDirectory, True)

        'refresh listview
        lvw_SSPLoad_Refresh()
        ' The deleted project may also sit in the combined-project lists, so the available list is
        ' rebuilt and the loaded list emptied.
        lvw_SRAPCreateAvailable_Refresh()
        lvw_SRAPCreateLoaded_Refresh()

    End Sub

    Private Sub btn_SRAPCreateAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles btn_SRAPCreateAdd.Click

        Dim lvi As ListViewItem

        If lvw_SRAPCreateAvailable.SelectedItems.Count = 0 Then
            MessageFunctions.MsgExc(Nothing, Messages.SelectProject)
            Exit Sub
        End If

        ' A ListViewItem can belong to only one ListView, so it must be removed from its list
        ' before being added to the other.
        lvi = lvw_SRAPCreateAvailable.SelectedItems(0)
        lvw_SRAPCreateAvailable.Items.Remove(lvi)
        lvw_SRAPCreateLoaded.Items.Add(lvi)

    End Sub

    Private Sub btn_SRAPCreateRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles btn_SRAPCreateRemove.Click

        Dim lvi As ListViewItem

        If lvw_SRAPCreateLoaded.SelectedItems.Count = 0 Then
            MessageFunctions.MsgExc(Nothing, Messages.SelectProject)
            Exit Sub
        End If

        ' Same move in reverse; removing first avoids adding an item that already belongs to a
        ' list.
        lvi = lvw_SRAPCreateLoaded.SelectedItems(0)
        lvw_SRAPCreateLoaded.Items.Remove(lvi)
        lvw_SRAPCreateAvailable.Items.Add(lvi)

    End Sub

    Private Sub btn_SRAPCreate_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles btn_SRAPCreate.Click

        Dim newProjectName As String
        Dim newProjectDescription As String
        Dim newProjectDirectory As String
        Dim srf As SpaceRiskForm
        Dim i As Integer
        Dim al_Projects As ArrayList

        'check if project name is empty or invalid before proceeding

        newProjectName = tbx_SRAPName.Text
        newProjectDescription = tbx_SRAPDescription.Text

        If GlobalFunctions.IsFieldEmpty(newProjectName) Then
            MessageFunctions.MsgExc(Nothing, Messages.ProjectNameEmpty)
            Exit Sub
        End If

        If DirectoryFunctions.NameInvalid(newProjectName) Then
            MessageFunctions.MsgExc(Nothing, Messages.ProjectNameInvalid)
            Exit Sub
        End If

        'project name and description are not problematic, so check if 
        'project with same name already exists - if so remove all contents

        'check that at least two single species projects have been loaded
        If lvw_SRAPCreateLoaded.Items.Count < 2 Then
            MessageFunctions.MsgExc(Nothing, _
             "Please load at least two single species projects before proceeding.")
            Exit Sub
        End If

        newProjectDirectory = SpaceAndRiskDirectory & newProjectName

        If Directory.Exists(newProjectDirectory) Then

            'project exists, ask if user wants to overwrite data

            If MessageFunctions.MsgNo(Messages.ProjectAlreadyExist) Then Exit Sub

            'user confirmed to overwrite, delete project directory and its contents

            Directory.Delete(newProjectDirectory, True)

        End If

        'create project directory
        Directory.CreateDirectory(newProjectDirectory)

        'create subdirectories
        Directory.CreateDirectory(newProjectDirectory & "\Results")
        Directory.CreateDirectory(newProjectDirectory & "\Setup")

        'set current project directory
        CurrentProjectDirectory = newProjectDirectory

        'set current scenario in dialog
        CurrentScenario = "Baseline"

        ' Project names are stored in the current order of the loaded list, which reflects any
        ' column sort the user applied.
        al_Projects = New ArrayList
        For i = 0 To lvw_SRAPCreateLoaded.Items.Count - 1
            al_Projects.Add(lvw_SRAPCreateLoaded.Items(i).Text)
        Next

        ' No path is passed to these saves, so they depend on CurrentProjectDirectory having been
        ' set above.
        SaveFunctions.Save_PROD(newProjectDescription)
        SaveFunctions.SaveSRAP_ITERATIONS("")
        SaveFunctions.SaveSRAP_PROJECTS(al_Projects)

        'create and show main space and risk project form
        srf = New SpaceRiskForm(newProjectName)
		' Same order as the other project openings: show, clear m_ExitOnClose, then close.
		srf.Show()

		'service variable to prevent the application from 
		'shutting down when only the setup form is closed
		m_ExitOnClose = False

		'close the setup form
		Me.Close()

    End Sub

    Private Sub btn_SRAPLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_SRAPLoad.Click

        Dim loadProjectName As String
        Dim loadProjectDirectory As String
        Dim srf As SpaceRiskForm

        'check if user has selected a project

        If lvw_SRAPLoad.SelectedItems.Count = 0 Then
            MessageFunctions.MsgExc(Nothing, Messages.LoadProject)
            Exit Sub
        End If

        'set project name and directory variables
        loadProjectName = lvw_SRAPLoad.SelectedItems(0).Text
        loadProjectDirectory = SpaceAndRiskDirectory & loadProjectName

        'set current project directory
        CurrentProjectDirectory = loadProjectDirectory

        'set current scenario in dialog
        CurrentScenario = "Baseline"

        'create and show main space and risk project form
        srf = New SpaceRiskForm(loadProjectName)
		' Same order as the other project openings: show, clear m_ExitOnClose, then close.
		srf.Show()

		'service variable to prevent the application from 
		'shutting down when only the setup form is closed
		m_ExitOnClose = False

		'close the setup form
		Me.Close()

    End Sub

    Private Sub btn_SRAPDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_SRAPDelete.Click

        Dim deleteProjectName As String
        Dim deleteProjectDirectory As String

        'check if user has selected a project

        If lvw_SRAPLoad.SelectedItems.Count = 0 Then
            MessageFunctions.MsgExc(Nothing, Messages.DeleteProject)
            Exit Sub
        End If

        'set project name and directory variables
        deleteProjectName = lvw_SRAPLoad.SelectedItems(0).Text

        'ask for confirmation
        If MessageFunctions.MsgNo(Messages.DeleteConfirm(deleteProjectName)) Then Exit Sub

        deleteProjectDirectory = SpaceAndRiskDirectory & deleteProjectName

        'delete project directory and its contents
        Directory.Delete(deleteProjectDirectory, True)

        'refresh listview
        lvw_SRAPLoad_Refresh()
    End Sub

    ''' <summary>
    ''' Closed fires for every close, including the Me.Close() calls after a project form opens.
    ''' Those paths clear m_ExitOnClose first, so Application.Exit does not also close the new form.
    ''' </summary>
    Private Sub SetupForm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        If m_ExitOnClose Then
            Application.Exit()
        End If
    End Sub
End Class
