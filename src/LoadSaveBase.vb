''' <summary>
''' Builds the folder paths a project uses for its scenarios, and every path ends in a backslash so
''' a file name can be appended directly. Each parameterless overload that has a string counterpart
''' passes CurrentScenario to it. The paths nest: the project directory, then
''' Scenarios\&lt;scenario&gt;\, then Setup, Notes or Results. Deterministic, Stochastic, Risk and
''' Resilience sit under Results. Derived classes reach the protected members, while the scenarios
''' path, the results path taking a scenario and Baseline are also open to other code in the
''' assembly.
''' </summary>
Friend MustInherit Class LoadSaveBase

#Region " Members "

	Protected Shared Function GetProjectPath() As String
		' CurrentProjectDirectory is read on every call, so every path built from here follows a
		' change of project at once.
		Return CurrentProjectDirectory & "\"
	End Function

	Protected Shared Function GetScenariosPath() As String
		Return GetScenariosPath(CurrentScenario)
	End Function
	Friend Shared Function GetScenariosPath(ByVal str_Scen As String) As String
		' For example, project "C:\P" and scenario "Baseline" give "C:\P\Scenarios\Baseline\".
		Return GetProjectPath() & "Scenarios\" & str_Scen & "\"
	End Function

	Protected Shared Function GetSetupPath() As String
		Return GetSetupPath(CurrentScenario)
	End Function
	Protected Shared Function GetSetupPath(ByVal str_Scen As String) As String
		Return GetScenariosPath(str_Scen) & "Setup\"
	End Function

	Protected Shared Function GetNotesPath() As String
		Return GetNotesPath(CurrentScenario)
	End Function
	Protected Shared Function GetNotesPath(ByVal str_Scen As String) As String
		Return GetScenariosPath(str_Scen) & "Notes\"
	End Function

	Private Shared Function GetResultsPath() As String
		Return GetResultsPath(CurrentScenario)
	End Function
	Friend Shared Function GetResultsPath(ByVal str_Scen As String) As String
		Return GetScenariosPath(str_Scen) & "Results\"
	End Function

	Protected Shared Function GetDeterministicPath() As String
		Return GetDeterministicPath(CurrentScenario)
	End Function
	Protected Shared Function GetDeterministicPath(ByVal str_Scen As String) As String
		Return GetResultsPath(str_Scen) & "Deterministic\"
	End Function

	Protected Shared Function GetStochasticPath() As String
		Return GetStochasticPath(CurrentScenario)
	End Function
	Protected Shared Function GetStochasticPath(ByVal str_Scen As String) As String
		Return GetResultsPath(str_Scen) & "Stochastic\"
	End Function

	Protected Shared Function GetRiskPath() As String
		Return GetRiskPath(CurrentScenario)
	End Function
	Protected Shared Function GetRiskPath(ByVal str_Scen As String) As String
		Return GetResultsPath(str_Scen) & "Risk\"
	End Function

	''' <summary>
	''' Resilience has no overload taking a scenario, so it always resolves under the current
	''' scenario's results folder.
	''' </summary>
	Protected Shared Function GetResiliencePath() As String
		Return GetResultsPath() & "Resilience\"
	End Function

	Friend Const Baseline As String = "Baseline"

#End Region

End Class
