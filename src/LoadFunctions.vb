' Reads the project's saved files back into form controls, into a ZooRiskInput object, into shared
' lists and into return values. Most text files hold one value per line in a fixed order. Grid
' files start with a record count, followed by one line per cell, row by row. The public loaders
' join a path helper's result with a fixed file name and hand off to a small set of private
' readers, or read the lines directly. Parameterless overloads use the default setup or project
' path, while path or scenario overloads let callers aim at another folder. Whether a missing file
' throws or yields Nothing, an empty list or zero depends on each loader's own File.Exists check.
Option Strict On
Option Explicit On 

Imports System.IO

''' <summary>
''' All members are Shared, so the class is only used through its type name; NotInheritable keeps
''' the loaders from being overridden or extended.
''' </summary>
Friend NotInheritable Class LoadFunctions
    Inherits LoadSaveBase


    ''' <summary>
    ''' Returns the integer on the first line of the file, which for grid files is the number of
    ''' records rather than the number of text lines after it. A missing file makes OpenText throw
    ''' before any count is read.
    ''' </summary>
    Private Shared Function LoadCount(ByVal str_FullPath As String) As Integer
        ' This function provides an easy way of counting the number of lines in a file.  In some cases (some grids),
        ' the #lines isn't the actual count, so the function is not always appropriate.

        Dim instream As StreamReader = Nothing
        Dim i_Count As Integer

        Try
            instream = File.OpenText(str_FullPath)
            ' CInt throws on a blank or non-numeric first line; the Finally block still closes the
            ' reader before the exception leaves the method.
            i_Count = CInt(instream.ReadLine())
        Finally
            ' instream is still Nothing if OpenText threw, which is why the close is guarded
            ' rather than called unconditionally.
            If GlobalFunctions.IsObject(instream) Then instream.Close()
        End Try

        Return i_Count

    End Function

    ''' <summary>
    ''' File layout is a count line, then for each row one line per column from i_ColStart to
    ''' i_ColEnd. For example, with columns 1 to 4 and a count of 3, the next 12 lines fill rows
    ''' 0..2 of columns 1..4, and column 0 is never written. The grid must already have enough rows
    ''' and columns for those indexes.
    ''' </summary>
    Private Shared Sub LoadCountGrid(ByVal i_ColStart As Integer, ByVal i_ColEnd As Integer, ByVal grid As DataGrid, ByVal str_FullPath As String)
        ' There's a lot of code with this loadformat (list of countgrid files, line-by-line in the given columns)
        ' This function provides an easy way to load such data.

        Dim instream As StreamReader = Nothing
        Dim i_Count As Integer
        Dim i_Row As Integer
        Dim i_Col As Integer

        Try
            instream = File.OpenText(str_FullPath)
            ' The first line gives the number of rows to fill, not the number of lines in the
            ' file.
            i_Count = CInt(instream.ReadLine())

            ' Rows are zero-based, so a count of 0 leaves the grid untouched and reads nothing
            ' further.
            For i_Row = 0 To i_Count - 1
                For i_Col = i_ColStart To i_ColEnd
                    ' Each cell receives the raw line text with no conversion; once the file runs
                    ' out, ReadLine yields Nothing and that is what gets stored.
                    grid.Item(i_Row, i_Col) = instream.ReadLine()
                Next
            Next
        Finally
            If GlobalFunctions.IsObject(instream) Then instream.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Loads one value per line into the given list, converting by str_DataType. The list is passed
    ''' to ArrayListFunctions.Reset before the file is opened, so that step happens even when the
    ''' open fails. With "STR" every line is kept, blanks included. For "INT", "DBL" and "DTE" the
    ''' first blank line ends the load: "3", "", "5" read as INT yields only 3.
    ''' </summary>
    Private Shared Sub LoadArrayList(ByVal al_ArrayList As ArrayList, ByVal str_FullPath As String, ByVal str_DataType As String)
        ' This function simplifies loading of ArrayLists in a single line of code.
        ' Datatypes can be STR, DBL, INT, or DTE,  because Strings, doubles, integers and dates are
        ' all written in an identical manner, so the function can be used for any of these data types.

        ArrayListFunctions.Reset(al_ArrayList)
        Dim instream As StreamReader = Nothing
        Dim str_Line As String

        Try
            instream = File.OpenText(str_FullPath)
            ' Peek returns -1 at end of stream, so the loop stops after the last line whether or
            ' not the file ends with a line terminator.
            While instream.Peek() <> -1
                str_Line = instream.ReadLine()
                ' Strings are added as read, so blank lines become empty entries and keep later
                ' entries at their original positions.
                If str_DataType = "STR" Then
                    al_ArrayList.Add(str_Line)
                Else
                    ' Exit Sub leaves from inside the Try, so the Finally block still closes the
                    ' reader, and entries added before the blank line stay in the list.
                    If str_Line = "" Then Exit Sub
                    ' CInt, CDbl and CDate throw on text they cannot parse; values already added
                    ' remain in the list when that happens.
                    Select Case str_DataType
                        Case "INT"
                            al_ArrayList.Add(CInt(str_Line))
                        Case "DBL"
                            al_ArrayList.Add(CDbl(str_Line))
                        Case "DTE"
                            al_ArrayList.Add(CDate(str_Line))
                        Case Else
                            ' An unrecognised type only throws once a non-blank line is reached,
                            ' so an empty file with a bad type name returns without error.
                            Throw New InvalidOperationException
                    End Select
                End If
            End While
        Finally
            If GlobalFunctions.IsObject(instream) Then instream.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Returns the deserialized ArrayList, or a new empty one when IsObject rejects the result, so
    ''' callers of the result loaders always get a list they can enumerate.
    ''' </summary>
    Private Shared Function LoadBinaryArrayList(ByVal str_FullPath As String) As ArrayList
        Dim obj As Object

        obj = SerializationFunctions.Deserialize(str_FullPath)
        If GlobalFunctions.IsObject(obj) Then
            ' If the file holds some other type, CType throws InvalidCastException instead of
            ' falling back to an empty list.
            Return CType(obj, ArrayList)
        Else
            Return New ArrayList
        End If

    End Function

    ''' <summary>
    ''' Returns the first line of the file; any further lines are ignored. The file must exist, or
    ''' OpenText throws.
    ''' </summary>
    Private Shared Function LoadString(ByVal str_FullPath As String) As String
        ' For reading a file containing a single string in the first line.

        Dim instream As StreamReader = Nothing
        Dim str_Load As String

        Try
            instream = File.OpenText(str_FullPath)
            ' On an empty file ReadLine yields Nothing, so the function returns Nothing rather
            ' than an empty string.
            str_Load = instream.ReadLine()
        Finally
            If GlobalFunctions.IsObject(instream) Then instream.Close()
        End Try

        Return str_Load

    End Function

    ''' <summary>
    ''' Joins every line of the file with vbNewLine and adds no trailing separator. Lines "a" and
    ''' "b" come back as "a" &amp; vbNewLine &amp; "b", and a final line terminator in the file is
    ''' not preserved.
    ''' </summary>
    Private Shared Function LoadMultiLineString(ByVal str_FullPath As String) As String
        ' For reading a file containing a multi-line string (notes, 
        ' some setup strings.

        Dim instream As StreamReader = Nothing
        Dim str_Load, str_Line As String
        Dim b_First As Boolean

        ' An empty file never enters the loop, so the result stays vbNullString.
        str_Load = vbNullString
        b_First = True
        Try
            instream = File.OpenText(str_FullPath)
            While instream.Peek() <> -1
                str_Line = instream.ReadLine()
                ' The first line is taken as is; each later line is prefixed by vbNewLine, so
                ' separators only appear between lines.
                If b_First Then
                    str_Load = str_Line
                    b_First = False
                Else
                    str_Load &= vbNewLine
                    str_Load &= str_Line
                End If
            End While

            ' Returning inside the Try still runs the Finally block, so the reader is closed
            ' before the caller sees the text.
            Return str_Load
        Finally
            If GlobalFunctions.IsObject(instream) Then instream.Close()
        End Try

    End Function

    '/***********************************************/
    '/************** SETUP FILES ********************/
    '/***********************************************/

    ' PROD

    Friend Shared Function Load_PROD() As String
        ' Uses the project path as the folder; the other overload accepts any folder path.
        Return Load_PROD(GetProjectPath())
    End Function

    Friend Shared Function Load_PROD(ByVal str_Path As String) As String
        ' The path is joined directly to the file name, so str_Path is expected to end with a
        ' separator.
        Return LoadMultiLineString((str_Path & "PROD"))
    End Function

    Friend Shared Function LoadScenarios_PROD() As String
        Return LoadScenarios_PROD(GetScenariosPath())
    End Function

    Friend Shared Function LoadScenarios_PROD(ByVal str_Path As String) As String
        ' Reads a file with the same PROD name as Load_PROD, but from the scenarios folder by
        ' default.
        Return LoadMultiLineString((str_Path & "PROD"))
    End Function

    ' EXTRACT

    Friend Shared Function LoadSetup_EXTRACT() As String
        Return LoadSetup_EXTRACT(GetSetupPath())
    End Function

    ''' <summary>
    ''' Unlike the STUDBOOK loader, this checks for the file first and returns Nothing when it is
    ''' absent, so callers must handle Nothing.
    ''' </summary>
    Friend Shared Function LoadSetup_EXTRACT(ByVal str_Path As String) As String
        Dim str_FullPath As String

        str_FullPath = str_Path & "EXTRACT"
        If File.Exists(str_FullPath) Then
            Return LoadString(str_FullPath)
        Else
            Return Nothing
        End If
    End Function

    ' FEC

    Friend Shared Sub LoadSetup_FEC( _
                        ByVal tbx_FecStartDateMo As TextBox, _
                        ByVal tbx_FecStartDateDay As TextBox, _
                        ByVal tbx_FecStartDateYear As TextBox, _
                        ByVal tbx_FecEndDateMo As TextBox, _
                        ByVal tbx_FecEndDateDay As TextBox, _
                        ByVal tbx_FecEndDateYear As TextBox, _
                        ByVal cmbx_FecInstitution As ComboBox)

        Dim instream As StreamReader
        Dim str_FecFile As String

        ' The FEC file holds seven lines in a fixed order: start month, day and year, then end
        ' month, day and year, then the institution text. The reader is opened without a Try
        ' block, so a missing file throws from OpenText.
        str_FecFile = GetSetupPath() & "FEC"
        instream = File.OpenText(str_FecFile)
        tbx_FecStartDateMo.Text = instream.ReadLine()
        tbx_FecStartDateDay.Text = instream.ReadLine()
        tbx_FecStartDateYear.Text = instream.ReadLine()
        tbx_FecEndDateMo.Text = instream.ReadLine()
        tbx_FecEndDateDay.Text = instream.ReadLine()
        tbx_FecEndDateYear.Text = instream.ReadLine()
        ' Setting Text on the combo box puts the stored text in the edit area without depending on
        ' whether it matches an item in the list.
        cmbx_FecInstitution.Text = instream.ReadLine()
        instream.Close()

    End Sub

    ' MORT

    Friend Shared Sub LoadSetup_MORT( _
                        ByVal tbx_MortStartDateMo As TextBox, _
                        ByVal tbx_MortStartDateDay As TextBox, _
                        ByVal tbx_MortStartDateYear As TextBox, _
                        ByVal tbx_MortEndDateMonth As TextBox, _
                        ByVal tbx_MortEndDateDay As TextBox, _
                        ByVal tbx_MortEndDateYear As TextBox, _
                        ByVal cmbx_MortInstitution As ComboBox)

        Dim instream As StreamReader
        Dim str_MortFile As String

        ' MORT uses the same seven-line layout as FEC: start month, day and year, end month, day
        ' and year, then institution.
        str_MortFile = GetSetupPath() & "MORT"
        instream = File.OpenText(str_MortFile)
        tbx_MortStartDateMo.Text = instream.ReadLine()
        tbx_MortStartDateDay.Text = instream.ReadLine()
        tbx_MortStartDateYear.Text = instream.ReadLine()
        tbx_MortEndDateMonth.Text = instream.ReadLine()
        tbx_MortEndDateDay.Text = instream.ReadLine()
        tbx_MortEndDateYear.Text = instream.ReadLine()
        cmbx_MortInstitution.Text = instream.ReadLine()
        instream.Close()

    End Sub

    ' ANALYSIS

    Friend Shared Sub LoadSetup_ANALYSIS( _
                        ByVal tbx_AnalysisDateMo As TextBox, _
                        ByVal tbx_AnalysisDateDay As TextBox, _
                        ByVal tbx_AnalysisDateYear As TextBox, _
                        ByVal cmbx_AnalysisInstitution As ComboBox)

        Dim instream As StreamReader
        Dim str_AnalysisFile As String

        ' ANALYSIS holds four lines: month, day, year and institution.
        str_AnalysisFile = GetSetupPath() & "ANALYSIS"
        instream = File.OpenText(str_AnalysisFile)
        tbx_AnalysisDateMo.Text = instream.ReadLine()
        tbx_AnalysisDateDay.Text = instream.ReadLine()
        tbx_AnalysisDateYear.Text = instream.ReadLine()
        cmbx_AnalysisInstitution.Text = instream.ReadLine()
        instream.Close()

    End Sub

    ' STUDBOOK

    Friend Shared Function LoadSetup_STUDBOOK() As String

        Dim str_FullPath As String

        ' No existence check here, so a missing STUDBOOK file throws from OpenText inside
        ' LoadString.
        str_FullPath = GetSetupPath() & "STUDBOOK"
        Return LoadString(str_FullPath)

    End Function

    ' GENID

    Friend Shared Sub LoadSetup_GENID()
        LoadSetup_GENID(GetSetupPath())
    End Sub

    Friend Shared Sub LoadSetup_GENID(ByVal str_Path As String)
        ' Loaded as "STR", so blank lines are kept and list positions match file lines one for
        ' one.
        LoadArrayList(MainModule.SD.g_al_GeneticIDList, (str_Path & "GENID"), "STR")
    End Sub

    ' GENSIRE

    Friend Shared Sub LoadSetup_GENSIRE()
        LoadSetup_GENSIRE(GetSetupPath())
    End Sub

    Friend Shared Sub LoadSetup_GENSIRE(ByVal str_Path As String)
        LoadArrayList(MainModule.SD.g_al_GeneticSireIdList, (str_Path & "GENSIRE"), "STR")
    End Sub

    ' GENDAM

    Friend Shared Sub LoadSetup_GENDAM()
        LoadSetup_GENDAM(GetSetupPath())
    End Sub

    Friend Shared Sub LoadSetup_GENDAM(ByVal str_Path As String)
        LoadArrayList(MainModule.SD.g_al_GeneticDamIdList, (str_Path & "GENDAM"), "STR")
    End Sub

    ' IDLIST

    Friend Shared Sub LoadSetup_IDLIST()
        LoadSetup_IDLIST(GetSetupPath())
    End Sub

    Friend Shared Sub LoadSetup_IDLIST(ByVal str_Path As String)
        LoadArrayList(MainModule.SD.g_al_IdList, (str_Path & "IDLIST"), "STR")
    End Sub

    ' SEXINDEX 

    Friend Shared Sub LoadSetup_SEXINDEX()
        LoadSetup_SEXINDEX(GetSetupPath())
    End Sub

    Friend Shared Sub LoadSetup_SEXINDEX(ByVal str_Path As String)
        ' Loaded as "INT": the first blank line ends the list, and a non-integer line throws.
        LoadArrayList(MainModule.SD.g_al_SexIndex, (str_Path & "SEXINDEX"), "INT")
    End Sub

    ' UIDLIST

    Friend Shared Sub LoadSetup_UIDLIST()
        LoadSetup_UIDLIST(GetSetupPath())
    End Sub

    Friend Shared Sub LoadSetup_UIDLIST(ByVal str_Path As String)
        LoadArrayList(MainModule.SD.g_al_UIdList, (str_Path & "UIDLIST"), "STR")
    End Sub

    ' USEXINDEX

    Friend Shared Sub LoadSetup_USEXINDEX()
        LoadSetup_USEXINDEX(GetSetupPath())
    End Sub

    Friend Shared Sub LoadSetup_USEXINDEX(ByVal str_Path As String)
        ' Loaded as "DBL", unlike the INT-typed SEXINDEX list.
        LoadArrayList(MainModule.SD.g_al_USexIndex, (str_Path & "USEXINDEX"), "DBL")
    End Sub

    ' ARMI

    Friend Shared Sub LoadSetup_ARMI()
        LoadSetup_ARMI(GetSetupPath())
    End Sub

    Friend Shared Sub LoadSetup_ARMI(ByVal str_Path As String)
        LoadArrayList(MainModule.SD.g_al_AtRiskMaleIds, (str_Path & "ARMI"), "STR")
    End Sub

    ' ARMIAGE

    Friend Shared Sub LoadSetup_ARMIAGE()
        LoadSetup_ARMIAGE(GetSetupPath())
    End Sub

    Friend Shared Sub LoadSetup_ARMIAGE(ByVal str_Path As String)
        ' Loaded as "INT"; the first blank line ends the list.
        LoadArrayList(MainModule.SD.g_al_AtRiskMaleAge, (str_Path & "ARMIAGE"), "INT")
    End Sub

    ' ARMINST

    Friend Shared Sub LoadSetup_ARMINST()
        LoadSetup_ARMINST(GetSetupPath())
    End Sub

    Friend Shared Sub LoadSetup_ARMINST(ByVal str_Path As String)
        LoadArrayList(MainModule.SD.g_al_AtRiskMaleInst, (str_Path & "ARMINST"), "STR")
    End Sub

    ' ARFI

    Friend Shared Sub LoadSetup_ARFI()
        LoadSetup_ARFI(GetSetupPath())
    End Sub

    Friend Shared Sub LoadSetup_ARFI(ByVal str_Path As String)
        LoadArrayList(MainModule.SD.g_al_AtRiskFemaleIds, (str_Path & "ARFI"), "STR")
    End Sub

    ' ARFIAGE

    Friend Shared Sub LoadSetup_ARFIAGE()
        LoadSetup_ARFIAGE(GetSetupPath())
    End Sub

    Friend Shared Sub LoadSetup_ARFIAGE(ByVal str_Path As String)
        ' Loaded as "INT", the same format as ARMIAGE.
        LoadArrayList(MainModule.SD.g_al_AtRiskFemaleAge, (str_Path & "ARFIAGE"), "INT")
    End Sub

    ' ARFINST

    Friend Shared Sub LoadSetup_ARFINST()
        LoadSetup_ARFINST(GetSetupPath())
    End Sub

    Friend Shared Sub LoadSetup_ARFINST(ByVal str_Path As String)
        LoadArrayList(MainModule.SD.g_al_AtRiskFemaleInst, (str_Path & "ARFINST"), "STR")
    End Sub

    ' GENKI

    Friend Shared Sub LoadSetup_GENKI()
        LoadSetup_GENKI(GetSetupPath())
    End Sub

    Friend Shared Sub LoadSetup_GENKI(ByVal str_Path As String)
        ' Loaded as "DBL"; the first blank line ends the list, and non-numeric text throws.
        LoadArrayList(MainModule.SD.g_al_GeneticKI, (str_Path & "GENKI"), "DBL")
    End Sub

    ' GENMATRIX

    Friend Shared Sub LoadSetup_GENMATRIX()
        LoadSetup_GENMATRIX(GetSetupPath())
    End Sub

    Friend Shared Sub LoadSetup_GENMATRIX(ByVal str_Path As String)
        Dim str_FullPath As String

        str_FullPath = str_Path & "GENMATRIX"
        ' The result is cast straight to a two-dimensional Double array with no IsObject check. A
        ' Nothing result assigns Nothing, and any other type throws InvalidCastException.
        MainModule.SD.g_a_GeneticM = CType(SerializationFunctions.Deserialize(str_FullPath), Double(,))
    End Sub

    ' GENICE

    Friend Shared Sub LoadSetup_GENICE()
        LoadSetup_GENICE(GetSetupPath())
    End Sub

    Friend Shared Sub LoadSetup_GENICE(ByVal str_Path As String)
        ' Loaded as "DBL", the same format as GENKI.
        LoadArrayList(MainModule.SD.g_al_GeneticICE, (str_Path & "GENICE"), "DBL")
    End Sub

    ' MKID

    Friend Shared Sub LoadSetup_MKID()
        LoadSetup_MKID(GetSetupPath())
    End Sub

    Friend Shared Sub LoadSetup_MKID(ByVal str_Path As String)
        LoadArrayList(MainModule.SD.g_al_MeanKinshipIds, (str_Path & "MKID"), "STR")
    End Sub

    ' MKSCORE

    Friend Shared Sub LoadSetup_MKSCORE()
        LoadSetup_MKSCORE(GetSetupPath())
    End Sub

    Friend Shared Sub LoadSetup_MKSCORE(ByVal str_Path As String)
        ' Loaded as "DBL"; this list sits beside the STR-typed MKID list.
        LoadArrayList(MainModule.SD.g_al_MeanKinshipScores, (str_Path & "MKSCORE"), "DBL")
    End Sub

    ' MKPF

    Friend Shared Sub LoadSetup_MKPF()
        LoadSetup_MKPF(GetSetupPath())
    End Sub

    Friend Shared Sub LoadSetup_MKPF(ByVal str_Path As String)
        LoadArrayList(MainModule.SD.g_al_MeanKinshipPotentialFounders, (str_Path & "MKPF"), "STR")
    End Sub

    ' MKF 

    Friend Shared Sub LoadSetup_MKF()
        LoadSetup_MKF(GetSetupPath())
    End Sub

    Friend Shared Sub LoadSetup_MKF(ByVal str_Path As String)
        LoadArrayList(MainModule.SD.g_al_MeanKinshipFounders, (str_Path & "MKF"), "STR")
    End Sub

    '/*************************************************/
    '/************** OPTIONS FILES ********************/
    '/*************************************************/

    ' BIOLOGY

    Friend Shared Sub LoadSetup_BIOLOGY( _
                        ByVal tbx_ModelBSR As TextBox, _
                        ByVal dg_SpeciesBiology As DataGrid)

        Dim instream As StreamReader
        Dim str_BiologyFile As String

        str_BiologyFile = GetSetupPath() & "BIOLOGY"
        instream = File.OpenText(str_BiologyFile)

        instream.ReadLine()
        tbx_ModelBSR.Text = instream.ReadLine()
        dg_SpeciesBiology.Item(0, 1) = instream.ReadLine()
        dg_SpeciesBiology.Item(1, 1) = instream.ReadLine()
        dg_SpeciesBiology.Item(2, 1) = instream.ReadLine()
        instream.Close()
    End Sub

    ''' <summary>
    ''' Reads the default setup folder's BIOLOGY file into the input object.
    ''' </summary>
    Friend Shared Sub LoadSetup_BIOLOGY(ByVal ZI As ZooRiskInput)
        LoadSetup_BIOLOGY(GetSetupPath(), ZI)
    End Sub

    Friend Shared Sub LoadSetup_BIOLOGY(ByVal str_Path As String, ByVal ZI As ZooRiskInput)
        Dim instream As StreamReader = Nothing
        Dim str_BiologyFile As String

        str_BiologyFile = str_Path & "BIOLOGY"
        Try
            instream = File.OpenText(str_BiologyFile)

            ZI.g_dbl_ANO = CDbl(instream.ReadLine())
            ZI.g_dbl_BSR = CDbl(instream.ReadLine())
            instream.ReadLine()
            ' CInt throws if this line holds non-integer text; the Finally block still closes the
            ' reader.
            ZI.g_i_FemaleRatio = CInt(instream.ReadLine())
            ZI.g_i_YearsBetweenPairing = CInt(instream.ReadLine())
        Finally
            If GlobalFunctions.IsObject(instream) Then instream.Close()
        End Try

    End Sub

    ' SETTINGS

    Friend Shared Sub LoadSetup_SETTINGS(ByVal dg_ModelSettings As DataGrid)

        Dim instream As StreamReader
        Dim str_SettingsFile As String

        str_SettingsFile = GetSetupPath() & "SETTINGS"
        instream = File.OpenText(str_SettingsFile)
        dg_ModelSettings.Item(0, 1) = instream.ReadLine()
        dg_ModelSettings.Item(1, 1) = instream.ReadLine()
        dg_ModelSettings.Item(2, 1) = instream.ReadLine()
        dg_ModelSettings.Item(3, 1) = instream.ReadLine()
        instream.Close()

    End Sub

    ''' <summary>
    ''' Reads the SETTINGS file of the current scenario.
    ''' </summary>
    Friend Shared Sub LoadSetup_SETTINGS(ByRef i_Years As Integer, ByRef i_Iterations As Integer)
        LoadSetup_SETTINGS(MainModule.CurrentScenario, i_Years, i_Iterations)
    End Sub

    ''' <summary>
    ''' Reads only the first two lines of the SETTINGS file as years and iterations; the grid
    ''' overload shows these same lines in rows 0 and 1.
    ''' </summary>
    Friend Shared Sub LoadSetup_SETTINGS(ByVal str_Scen As String, ByRef i_Years As Integer, ByRef i_Iterations As Integer)
        Dim instream As StreamReader
        Dim str_SettingsFile As String

        str_SettingsFile = GetSetupPath(str_Scen) & "SETTINGS"
        instream = File.OpenText(str_SettingsFile)
        ' Parsing goes through CastFunctions.SafeInteger instead of CInt.
        i_Years = CastFunctions.SafeInteger(instream.ReadLine())
        i_Iterations = CastFunctions.SafeInteger(instream.ReadLine())
        instream.Close()
    End Sub

    ''' <summary>
    ''' Convenience wrapper that discards the iteration count. The locals start at 0, but the ByRef
    ''' call overwrites both.
    ''' </summary>
    Friend Shared Function LoadSetup_SETTINGS_Years(ByVal str_Scen As String) As Integer
        Dim i_Years As Integer = 0
        Dim i_Iterations As Integer = 0
        LoadSetup_SETTINGS(str_Scen, i_Years, i_Iterations)
        Return i_Years
    End Function

    ' OPTIONS 

    Friend Shared Sub LoadSetup_OPTIONS( _
                            ByRef str_MO_Genetics As String, _
                            ByRef str_MO_AP As String, _
                            ByRef str_MO_Stdev As String, _
                            ByRef str_MO_TPS As String, _
                            ByRef str_MO_GM As String, _
                            ByRef str_MO_IE As String, _
                            ByRef str_MO_Cat As String, _
                            ByRef str_MO_ICE As String, _
                            ByRef str_TPS_YesNo As String, _
                            ByRef str_GM_YesNo As String, _
                            ByRef str_IE_YesNo As String, _
                            ByRef str_Cat_YesNo As String, _
                            ByRef str_ICE_YesNo As String)

        Dim instream As StreamReader
        Dim str_OptionsFile As String

        ' OPTIONS holds thirteen lines in this order: eight str_MO_ values, followed by five
        ' Yes/No strings.
        str_OptionsFile = GetSetupPath() & "OPTIONS"
        instream = File.OpenText(str_OptionsFile)

        ' Every value is passed back as raw text through its ByRef parameter, with no conversion.
        str_MO_Genetics = instream.ReadLine()
        str_MO_AP = instream.ReadLine()
        str_MO_Stdev = instream.ReadLine()
        str_MO_TPS = instream.ReadLine()
        str_MO_GM = instream.ReadLine()
        str_MO_IE = instream.ReadLine()
        str_MO_Cat = instream.ReadLine()
        str_MO_ICE = instream.ReadLine()
        str_TPS_YesNo = instream.ReadLine()
        str_GM_YesNo = instream.ReadLine()
        str_IE_YesNo = instream.ReadLine()
        str_Cat_YesNo = instream.ReadLine()
        str_ICE_YesNo = instream.ReadLine()
        instream.Close()

    End Sub

    Friend Shared Sub LoadSetup_OPTIONS(
                    ByVal str_Scen As String, _
                    ByRef str_MO_Genetics As String, _
                    ByRef str_MO_Stdev As String)

        Dim instream As StreamReader
        Dim str_OptionsFile As String

        str_OptionsFile = GetSetupPath(str_Scen) & "OPTIONS"
        instream = File.OpenText(str_OptionsFile)

        str_MO_Genetics = instream.ReadLine()
        instream.ReadLine()
        str_MO_Stdev = instream.ReadLine()
        instream.Close()

    End Sub

    ' RISK

    Friend Shared Sub LoadSetup_RISK(ByRef i_DistinctPairs As Integer, ByRef dbl_GenerationLength As Double)

        Dim instream As StreamReader = Nothing
        Dim str_RiskFile As String

        ' RISK holds two lines: an integer pair count and a Double generation length.
        str_RiskFile = GetSetupPath() & "RISK"
        Try
            instream = File.OpenText(str_RiskFile)

            ' CInt and CDbl throw on unparseable text; the Finally block still closes the reader.
            i_DistinctPairs = CInt(instream.ReadLine())
            dbl_GenerationLength = CDbl(instream.ReadLine())
        Finally
            If GlobalFunctions.IsObject(instream) Then instream.Close()
        End Try

    End Sub

    ' TPSOPTIONS

    Friend Shared Sub LoadSetup_TPSOPTIONS( _
                        ByRef tbx_TPS As TextBox, _
                        ByRef str_TPSHard As String, _
                        ByRef str_TPSYears As String, _
                        ByRef str_TPSBirths As String, _
                        ByVal tbx_TPSYears As TextBox, _
                        ByVal tbx_TPSBirths As TextBox)

        Dim instream As StreamReader
        Dim str_TPSOptionsFile As String

        str_TPSOptionsFile = GetSetupPath() & "TPSOPTIONS"
        instream = File.OpenText(str_TPSOptionsFile)

        ' Only the Text property is set, so the ByRef on tbx_TPS does not change which control the
        ' caller holds.
        tbx_TPS.Text = instream.ReadLine()
        str_TPSHard = instream.ReadLine()
        str_TPSYears = instream.ReadLine()
        str_TPSBirths = instream.ReadLine()
        tbx_TPSYears.Text = instream.ReadLine()
        tbx_TPSBirths.Text = instream.ReadLine()
        instream.Close()

    End Sub

    Friend Shared Function LoadSetup_TPSOPTIONS(
                             ByVal str_Scen As String, _
                             ByVal i_NumbScenYears As Integer, _
                             ByVal i_InitialN As Integer) As ArrayList

        Dim str_TPSFileName As String
        Dim instream As StreamReader
        Dim str_TargetPopSize, str_TPSHard, str_TPSYears, str_TPSBirths As String
        Dim str_Years, str_Births As String
        Dim al_ModelTPS As ArrayList
        Dim dbl_Factor As Double
        Dim dbl_TPSValue As Double
        Dim i_TargetPopSize, i_Year, i_TPSYears As Integer

        str_TPSFileName = GetSetupPath(str_Scen) & "TPSOPTIONS"
        ' The reader is closed before any computation, so the arithmetic below works only on the
        ' strings already read.
        instream = File.OpenText(str_TPSFileName)

        str_TargetPopSize = instream.ReadLine()
        str_TPSHard = instream.ReadLine()
        str_TPSYears = instream.ReadLine()
        str_TPSBirths = instream.ReadLine()
        str_Years = instream.ReadLine()
        str_Births = instream.ReadLine()
        instream.Close()

        i_TargetPopSize = CastFunctions.SafeInteger(str_TargetPopSize)
        al_ModelTPS = New ArrayList

        ' Add the TPS for each year to the arraylist

        For i_Year = 0 To i_NumbScenYears

            ' By default every year gets the target population size.

            dbl_TPSValue = i_TargetPopSize

            ' If the user has chosen to reach the target pop size over a number of years,
            ' the value is interpolated from the initial population size up to the target.

            If str_TPSYears = "1" Then

                i_TPSYears = CastFunctions.SafeInteger(str_Years)

                ' When i_TPSYears is 0 every year takes this branch, so the division below is
                ' never reached with a zero divisor.
                If i_Year >= i_TPSYears Then

                    ' Every year from the user-specified year on is assigned 
                    ' the TPS recorded in 'i_TargetPopSize' and no interpolation 
                    ' is performed.

                    dbl_TPSValue = i_TargetPopSize

                Else

                    ' The value produced is initial + (tps - initial)/(years to reach TPS)*year,
                    ' which increases from year 0 by the change in TPS divided by the years to reach TPS.

                    dbl_Factor = i_TargetPopSize - i_InitialN
                    ' With an initial size of 20, a target of 50 and 3 years, the factor is (50 -
                    ' 20) / 3 = 10. Years 0, 1 and 2 then get 20, 30 and 40, and year 3 onward
                    ' gets 50.
                    dbl_Factor /= i_TPSYears
                    ' If the target is below i_InitialN, the factor is negative and the values
                    ' fall toward the target instead.
                    dbl_TPSValue = (dbl_Factor * i_Year) + i_InitialN
                End If
            End If

            ' Values are stored as Double boxed in the ArrayList, including the integer target.
            al_ModelTPS.Add(dbl_TPSValue)
        Next

        Return al_ModelTPS

    End Function

    Friend Shared Function LoadSetup_TPSBASIS() As String

        Dim str_FullPath As String

        str_FullPath = GetSetupPath() & "TPSBASIS"
        ' No existence check, so a missing TPSBASIS file throws from OpenText.
        Return LoadString(str_FullPath)

    End Function


    ' GMOPTIONS

    Friend Shared Sub LoadSetup_GMOPTIONS( _
                        ByRef str_GM_MK As String, _
                        ByRef str_GM_KI As String, _
                        ByRef str_GM_ICE As String, _
                        ByRef str_GM_PopMK As String, _
                        ByVal tbx_GM_KI As TextBox, _
                        ByVal tbx_GM_ICE As TextBox)

        Dim instream As StreamReader
        Dim str_GMOptionsFile As String

        ' GMOPTIONS holds six lines: four go to the string parameters and the last two to the text
        ' boxes.
        str_GMOptionsFile = GetSetupPath() & "GMOPTIONS"
        instream = File.OpenText(str_GMOptionsFile)

        str_GM_MK = instream.ReadLine()
        str_GM_KI = instream.ReadLine()
        str_GM_ICE = instream.ReadLine()
        str_GM_PopMK = instream.ReadLine()
        tbx_GM_KI.Text = instream.ReadLine()
        tbx_GM_ICE.Text = instream.ReadLine()
        instream.Close()

    End Sub

    ' INCGRID  

    Friend Shared Function LoadSetup_INCGRID() As Integer
        ' Returns the record count from the first line, not the number of text lines in the file.
        Return LoadCount(GetSetupPath() & "INCGRID")
    End Function

    Friend Shared Sub LoadSetup_INCGRID(ByVal dg_Included As DataGrid)
        ' Each INCGRID record spans nine lines, filling grid columns 0 to 8.
        LoadCountGrid(0, 8, dg_Included, GetSetupPath() & "INCGRID")
    End Sub

    ''' <summary>
    ''' Reads the default setup folder's INCGRID into the input object.
    ''' </summary>
    Friend Shared Sub LoadSetup_INCGRID(ByVal ZI As ZooRiskInput)
        LoadSetup_INCGRID(GetSetupPath(), ZI)
    End Sub

    ''' <summary>
    ''' Walks the same nine-line records that the grid overload shows in columns 0 to 8. Only the
    ''' first two lines of each record are used: the ID and a status. No Try block surrounds the
    ''' reader, so an exception leaves the method before Close runs.
    ''' </summary>
    Friend Shared Sub LoadSetup_INCGRID(ByVal str_Path As String, ByVal ZI As ZooRiskInput)
        Dim instream As StreamReader
        Dim str_Id, str_Status As String
        Dim i_Count, i_Row As Integer

        instream = File.OpenText(str_Path & "INCGRID")
        ' The record count controls the loop; a count of 0 adds nothing.
        i_Count = CInt(instream.ReadLine())
        For i_Row = 1 To i_Count
            str_Id = instream.ReadLine()
            str_Status = instream.ReadLine()
            ' These seven reads skip columns 2 to 8 so that the next iteration starts on the next
            ' record's ID line.
            instream.ReadLine()
            instream.ReadLine()
            instream.ReadLine()
            instream.ReadLine()
            instream.ReadLine()
            instream.ReadLine()
            instream.ReadLine()
            ' Only an exact, case-sensitive "NO" adds the ID. IDs are appended to whatever
            ' g_al_NoBreed already holds.
            If str_Status = "NO" Then ZI.g_al_NoBreed.Add(str_Id)
        Next

        instream.Close()
    End Sub

    ''' <summary>
    ''' Resolves the scenario's setup folder and then counts records through the path-based
    ''' overload.
    ''' </summary>
    Friend Shared Function LoadSetup_INCGRID_N(ByVal str_Scen As String) As Integer
        Return LoadSetup_INCGRID_N2(GetSetupPath(str_Scen))
    End Function

    Friend Shared Function LoadSetup_INCGRID_N2(ByVal str_Path As String) As Integer
        Return LoadCount(str_Path & "INCGRID")
    End Function

    ' EXCGRID    

    Friend Shared Function LoadSetup_EXCGRID() As Integer
        ' Returns the record count of EXCGRID.
        Return LoadCount(GetSetupPath() & "EXCGRID")
    End Function

    Friend Shared Sub LoadSetup_EXCGRID(ByVal dg_Excluded As DataGrid)
        ' EXCGRID uses the same nine-column record layout as INCGRID.
        LoadCountGrid(0, 8, dg_Excluded, GetSetupPath() & "EXCGRID")
    End Sub

    ' UAGEGRID

    Friend Shared Function LoadSetup_UAGEGRID() As Integer
        Return LoadCount(GetSetupPath() & "UAGEGRID")
    End Function

    Friend Shared Sub LoadSetup_UAGEGRID(ByVal dg_UnknownAge As DataGrid)
        ' UAGEGRID also fills nine columns, 0 to 8, for each record.
        LoadCountGrid(0, 8, dg_UnknownAge, GetSetupPath() & "UAGEGRID")
    End Sub

    ' USEXGRID

    Friend Shared Function LoadSetup_USEXGRID() As Integer
        Return LoadCount(GetSetupPath() & "USEXGRID")
    End Function

    Friend Shared Sub LoadSetup_USEXGRID(ByVal dg_UnknownSex As DataGrid)
        ' USEXGRID records span eight lines, filling columns 0 to 7.
        LoadCountGrid(0, 7, dg_UnknownSex, GetSetupPath() & "USEXGRID")
    End Sub

    '/******************************************************/
    '/************** DESCRIPTIVE DATA FILES ****************/
    '/******************************************************/

    ' AMDGRID

    Friend Shared Function LoadSetup_AMDGRID() As Integer
        Return LoadCount(GetSetupPath() & "AMDGRID")
    End Function

    Friend Shared Sub LoadSetup_AMDGRID(ByVal dg_ActualMaleData As DataGrid)
        ' Fills columns 1 to 4 only, so column 0 of each row keeps whatever the grid already had.
        LoadCountGrid(1, 4, dg_ActualMaleData, GetSetupPath() & "AMDGRID")
    End Sub

    ' MMDGRID 

    Friend Shared Function LoadSetup_MMDGRID() As Integer
        Return LoadCount(GetSetupPath() & "MMDGRID")
    End Function

    Friend Shared Sub LoadSetup_MMDGRID(ByVal dg_ModelMaleData As DataGrid)
        ' MMDGRID records are four lines, shown in columns 1 to 4; the ZooRiskInput overload reads
        ' the same layout.
        LoadCountGrid(1, 4, dg_ModelMaleData, GetSetupPath() & "MMDGRID")
    End Sub

    Friend Shared Sub LoadSetup_MMDGRID(ByVal ZI As ZooRiskInput)
        LoadSetup_MMDGRID(GetSetupPath(), ZI)
    End Sub

    Friend Shared Sub LoadSetup_MMDGRID(ByVal str_Path As String, ByVal ZI As ZooRiskInput)
        Dim instream As StreamReader = Nothing
        Dim i_Count, i_Row As Integer

        Try
            instream = File.OpenText(str_Path & "MMDGRID")
            i_Count = CInt(instream.ReadLine())
            For i_Row = 1 To i_Count
                ZI.g_al_MaleQx.Add(CDbl(instream.ReadLine()))
                instream.ReadLine()
                ' Any text other than an exact "YES", including Nothing past the end of the file,
                ' is stored as 0.
                If instream.ReadLine() = "YES" Then
                    ZI.g_al_MalePB.Add(1)
                Else
                    ZI.g_al_MalePB.Add(0)
                End If
                ' Skips the record's fourth line so the next iteration starts on the next record's
                ' first line.
                instream.ReadLine()
            Next
        Finally
            If GlobalFunctions.IsObject(instream) Then instream.Close()
        End Try
    End Sub

    Friend Shared Function LoadSetup_MMDGRID_MaxAgeClass() As Integer
        Return LoadSetup_MMDGRID_MaxAgeClass(MainModule.CurrentScenario)
    End Function

    ''' <summary>
    ''' Rows are indexed from 0, so a file with a count of 21 gives a highest age class of 20, and a
    ''' count of 0 gives -1.
    ''' </summary>
    Friend Shared Function LoadSetup_MMDGRID_MaxAgeClass(ByVal str_Scen As String) As Integer
        Return LoadCount(GetSetupPath(str_Scen) & "MMDGRID") - 1
    End Function

    ' AFDGRID

    Friend Shared Function LoadSetup_AFDGRID() As Integer
        Return LoadCount(GetSetupPath() & "AFDGRID")
    End Function

    Friend Shared Sub LoadSetup_AFDGRID(ByVal dg_ActualFemaleData As DataGrid)
        LoadCountGrid(1, 4, dg_ActualFemaleData, GetSetupPath() & "AFDGRID")
    End Sub

    ' MFDGRID

    Friend Shared Function LoadSetup_MFDGRID() As Integer
        Return LoadCount(GetSetupPath() & "MFDGRID")
    End Function

    Friend Shared Sub LoadSetup_MFDGRID(ByVal dg_ModelFemaleData As DataGrid)
        LoadCountGrid(1, 4, dg_ModelFemaleData, GetSetupPath() & "MFDGRID")
    End Sub

    Friend Shared Sub LoadSetup_MFDGRID(ByVal ZI As ZooRiskInput)
        LoadSetup_MFDGRID(GetSetupPath(), ZI)
    End Sub

    Friend Shared Sub LoadSetup_MFDGRID(ByVal str_Path As String, ByVal ZI As ZooRiskInput)
        Dim instream As StreamReader = Nothing
        Dim i_Count, i_Row As Integer

        Try
            instream = File.OpenText(str_Path & "MFDGRID")
            i_Count = CInt(instream.ReadLine())
            For i_Row = 1 To i_Count
                ZI.g_al_FemaleQx.Add(CDbl(instream.ReadLine()))
                instream.ReadLine()
                ZI.g_al_FemalePB.Add(CDbl(instream.ReadLine()))
                instream.ReadLine()
            Next
        Finally
            If GlobalFunctions.IsObject(instream) Then instream.Close()
        End Try
    End Sub

    Friend Shared Function LoadSetup_MFDGRID_MaxAgeClass() As Integer
        Return LoadSetup_MFDGRID_MaxAgeClass(MainModule.CurrentScenario)
    End Function

    ''' <summary>
    ''' Count minus one, as in the male version: a count of 15 gives 14.
    ''' </summary>
    Friend Shared Function LoadSetup_MFDGRID_MaxAgeClass(ByVal str_Scen As String) As Integer
        Return LoadCount(GetSetupPath(str_Scen) & "MFDGRID") - 1
    End Function

    ' AODGRID

    Friend Shared Function LoadSetup_AODGRID() As Integer
        Return LoadCount(GetSetupPath() & "AODGRID")
    End Function

    Friend Shared Sub LoadSetup_AODGRID(ByVal dg_ActualOffspring As DataGrid)
        ' AODGRID records are three lines, filling columns 0 to 2.
        LoadCountGrid(0, 2, dg_ActualOffspring, GetSetupPath() & "AODGRID")
    End Sub

    ' MODGRID

    Friend Shared Function LoadSetup_MODGRID() As Integer
        Return LoadCount(GetSetupPath() & "MODGRID")
    End Function

    Friend Shared Sub LoadSetup_MODGRID(ByVal dg_ModelOffspring As DataGrid)
        ' MODGRID records are two lines, filling columns 0 and 1.
        LoadCountGrid(0, 1, dg_ModelOffspring, GetSetupPath() & "MODGRID")
    End Sub

    Friend Shared Sub LoadSetup_MODGRID(ByVal ZI As ZooRiskInput)
        LoadSetup_MODGRID(GetSetupPath(), ZI)
    End Sub

    ''' <summary>
    ''' Turns the second column of MODGRID into adjacent intervals by keeping a running sum. Both
    ''' bound lists end up holding count entries. With a count of 3 and second-column values 0.2 and
    ''' 0.5, the lower bounds are 0, 0.2 and 0.7, and the upper bounds are 0.2, 0.7 and 1. Entries
    ''' are appended to the existing lists.
    ''' </summary>
    Friend Shared Sub LoadSetup_MODGRID(ByVal str_Path As String, ByVal ZI As ZooRiskInput)
        Dim instream As StreamReader = Nothing
        Dim i_Count, i_Row As Integer
        Dim dbl_ANO As Double

        Try
            instream = File.OpenText(str_Path & "MODGRID")
            i_Count = CInt(instream.ReadLine())
            ' The first interval always starts at 0.
            ZI.g_al_ANO_LowBound.Add(0)
            dbl_ANO = 0
            ' Only count - 1 records are read; the last record's value is never summed because its
            ' upper bound is fixed at 1 below.
            For i_Row = 1 To i_Count - 1
                instream.ReadLine()
                ' The first line of each record is skipped; only the second line feeds the running
                ' sum.
                dbl_ANO += CDbl(instream.ReadLine())
                ZI.g_al_ANO_LowBound.Add(dbl_ANO)
                ' Each running sum closes the current interval and opens the next, so the two
                ' lists stay offset by one position.
                ZI.g_al_ANO_UpBound.Add(dbl_ANO)
            Next
            ' The last interval always ends at 1, whatever the earlier values sum to. With a count
            ' of 1, this gives the single interval 0 to 1.
            ZI.g_al_ANO_UpBound.Add(1)
        Finally
            If GlobalFunctions.IsObject(instream) Then instream.Close()
        End Try
    End Sub

    ' BSRGRID 

    Friend Shared Function LoadSetup_BSRGRID() As Integer
        Return LoadCount(GetSetupPath() & "BSRGRID")
    End Function

    Friend Shared Sub LoadSetup_BSRGRID(ByVal dg_ActualBSR As DataGrid)
        ' BSRGRID records are five lines, filling columns 0 to 4.
        LoadCountGrid(0, 4, dg_ActualBSR, GetSetupPath() & "BSRGRID")
    End Sub

    ' IEGRID

    Friend Shared Function LoadSetup_IEGRID() As Integer
        Return LoadCount(GetSetupPath() & "IEGRID")
    End Function

    Friend Shared Sub LoadSetup_IEGRID(ByVal dg_ImportExport As DataGrid)
        ' IEGRID records are eight lines, filling columns 0 to 7.
        LoadCountGrid(0, 7, dg_ImportExport, GetSetupPath() & "IEGRID")
    End Sub

    ' CATGRID

    Friend Shared Function LoadSetup_CATGRID() As Integer
        Return LoadCount(GetSetupPath() & "CATGRID")
    End Function

    Friend Shared Sub LoadSetup_CATGRID(ByVal dg_Catastrophes As DataGrid)
        ' CATGRID records are nine lines, filling columns 0 to 8.
        LoadCountGrid(0, 8, dg_Catastrophes, GetSetupPath() & "CATGRID")
    End Sub

    ' ICEGRID

    Friend Shared Function LoadSetup_ICEGRID() As Integer
        Return LoadCount(GetSetupPath() & "ICEGRID")
    End Function

    Friend Shared Sub LoadSetup_ICEGRID(ByVal dg_Inbreeding As DataGrid)
        ' ICEGRID records are nine lines, filling columns 0 to 8.
        LoadCountGrid(0, 8, dg_Inbreeding, GetSetupPath() & "ICEGRID")
    End Sub

    '/***********************************************/
    '/************** NOTES FILES ********************/
    '/***********************************************/

    Friend Shared Function LoadNotes(ByVal str_File As String) As String
        Dim str_FullPath As String

        ' str_File is appended to the notes path as given, so callers supply the bare file name.
        str_FullPath = GetNotesPath() & str_File
        ' A missing notes file yields Nothing instead of an exception or an empty string.
        If File.Exists(str_FullPath) Then
            Return LoadMultiLineString(str_FullPath)
        Else
            Return Nothing
        End If
    End Function

    '/**********************************************************/
    '/************** DETERMINISTIC RESULTS *********************/
    '/**********************************************************/

    'DET_STATS

    Friend Shared Sub LoadDeterministic_DET_STATS( _
                            ByRef dbl_Lambda As Double, _
                            ByVal str_Scen As String)
        Dim instream As StreamReader
        Dim str_Filename As String

        ' Only the first line is read, as the lambda value. When the file is absent, dbl_Lambda
        ' keeps whatever value the caller passed in.
        str_Filename = GetDeterministicPath(str_Scen) & "DET_STATS"
        If File.Exists(str_Filename) Then
            instream = File.OpenText(str_Filename)
            dbl_Lambda = CDbl(instream.ReadLine())
            instream.Close()
        End If
    End Sub

    ' DET_MALE_N 

    Friend Shared Function LoadDeterministic_DET_MALE_N(ByVal str_Scen As String) As ArrayList
        Dim str_Filename As String

        str_Filename = GetDeterministicPath(str_Scen) & "DET_MALE_N"
        ' Goes through LoadBinaryArrayList, so a result that IsObject rejects comes back as an
        ' empty list rather than Nothing.
        Return LoadBinaryArrayList(str_Filename)
    End Function

    ' DET_FEMALE_N 

    Friend Shared Function LoadDeterministic_DET_FEMALE_N(ByVal str_Scen As String) As ArrayList
        Dim str_Filename As String

        str_Filename = GetDeterministicPath(str_Scen) & "DET_FEMALE_N"
        ' Same serialized-list format and empty-list fallback as DET_MALE_N.
        Return LoadBinaryArrayList(str_Filename)
    End Function

    ' DET_BIRTHS 

    Friend Shared Function LoadDeterministic_DET_BIRTHS(ByVal str_Scen As String) As ArrayList
        Dim str_Filename As String

        str_Filename = GetDeterministicPath(str_Scen) & "DET_BIRTHS"
        ' Same serialized-list format and empty-list fallback as DET_MALE_N.
        Return LoadBinaryArrayList(str_Filename)

    End Function

    ' DET_MALE_DEATHS

    Friend Shared Function LoadDeterministic_DET_MALE_DEATHS(ByVal str_Scen As String) As ArrayList
        Dim str_Filename As String

        str_Filename = GetDeterministicPath(str_Scen) & "DET_MALE_DEATHS"
        ' Same serialized-list format and empty-list fallback as DET_MALE_N.
        Return LoadBinaryArrayList(str_Filename)

    End Function

    ' DET_FEMALE_DEATHS

    Friend Shared Function LoadDeterministic_DET_FEMALE_DEATHS(ByVal str_Scen As String) As ArrayList
        Dim str_Filename As String

        str_Filename = GetDeterministicPath(str_Scen) & "DET_FEMALE_DEATHS"
        ' Same serialized-list format and empty-list fallback as DET_MALE_N.
        Return LoadBinaryArrayList(str_Filename)

    End Function

    '/*************************************************************/
    '/************** STOCHASTIC - DEMOGRAPHIC RESULTS *************/
    '/*************************************************************/

    ' DEM_STATS

    Friend Shared Sub LoadStochastic_DEM_STATS(ByRef a_Stats As Double(), ByVal str_Scen As String)
        Dim instream As StreamReader
        Dim str_Filename As String

        ' ReDim replaces the caller's array with eight zeros before the existence check, so a
        ' missing file still returns an array of length 8 filled with 0.
        ReDim a_Stats(7)

        str_Filename = GetStochasticPath(str_Scen) & "DEM_STATS"
        If File.Exists(str_Filename) Then
            instream = File.OpenText(str_Filename)
            ' The file holds exactly eight Double lines, stored at indexes 0 to 7 in file order.
            a_Stats(0) = CDbl(instream.ReadLine())
            a_Stats(1) = CDbl(instream.ReadLine())
            a_Stats(2) = CDbl(instream.ReadLine())
            a_Stats(3) = CDbl(instream.ReadLine())
            a_Stats(4) = CDbl(instream.ReadLine())
            a_Stats(5) = CDbl(instream.ReadLine())
            a_Stats(6) = CDbl(instream.ReadLine())
            a_Stats(7) = CDbl(instream.ReadLine())
            instream.Close()
        End If
    End Sub

    ' GEN_STATS

    Friend Shared Sub LoadStochastic_GEN_STATS(ByRef a_Stats As Double(), ByVal str_Scen As String)
        Dim instream As StreamReader
        Dim str_Filename As String

        ' Replaces the caller's array with three zeros, so a missing file leaves a three-element
        ' array of 0.
        ReDim a_Stats(2)

        str_Filename = GetStochasticPath(str_Scen) & "GEN_STATS"
        If File.Exists(str_Filename) Then
            instream = File.OpenText(str_Filename)
            ' Three Double lines are read into indexes 0 to 2.
            a_Stats(0) = CDbl(instream.ReadLine())
            a_Stats(1) = CDbl(instream.ReadLine())
            a_Stats(2) = CDbl(instream.ReadLine())
            instream.Close()
        End If
    End Sub

    ' MALE_N

    Friend Shared Function LoadStochastic_MALE_N(ByVal str_Scen As String) As ArrayList
        Dim str_Filename As String

        str_Filename = GetStochasticPath(str_Scen) & "MALE_N"
        ' Stochastic results are read from the scenario's stochastic folder, with the same
        ' empty-list fallback as the deterministic loaders.
        Return LoadBinaryArrayList(str_Filename)
    End Function

    ' FEMALE_N

    Friend Shared Function LoadStochastic_FEMALE_N(ByVal str_Scen As String) As ArrayList
        Dim str_Filename As String

        str_Filename = GetStochasticPath(str_Scen) & "FEMALE_N"
        ' Same serialized-list format and empty-list fallback as MALE_N.
        Return LoadBinaryArrayList(str_Filename)
    End Function

    ' BIRTHS

    Friend Shared Function LoadStochastic_BIRTHS(ByVal str_Scen As String) As ArrayList
        Dim str_Filename As String

        str_Filename = GetStochasticPath(str_Scen) & "BIRTHS"
        ' Same serialized-list format and empty-list fallback as MALE_N.
        Return LoadBinaryArrayList(str_Filename)
    End Function

    ' MALE_DEATHS

    Friend Shared Function LoadStochastic_MALE_DEATHS(ByVal str_Scen As String) As ArrayList
        Dim str_Filename As String

        str_Filename = GetStochasticPath(str_Scen) & "MALE_DEATHS"
        ' Same serialized-list format and empty-list fallback as MALE_N.
        Return LoadBinaryArrayList(str_Filename)
    End Function

    ' FEMALE_DEATHS

    Friend Shared Function LoadStochastic_FEMALE_DEATHS(ByVal str_Scen As String) As ArrayList
        Dim str_Filename As String

        str_Filename = GetStochasticPath(str_Scen) & "FEMALE_DEATHS"
        ' Same serialized-list format and empty-list fallback as MALE_N.
        Return LoadBinaryArrayList(str_Filename)
    End Function

    '/************************************************************/
    '/**************  STOCHASTIC - GENETIC RESULTS ***************/
    '/************************************************************/

    ' GD

    Friend Shared Function LoadStochastic_GD(ByVal str_Scen As String) As ArrayList
        Dim str_Filename As String

        str_Filename = GetStochasticPath(str_Scen) & "GD"

        ' Empty-list fallback as in the demographic loaders.
        Return LoadBinaryArrayList(str_Filename)

    End Function

    ' KI

    Friend Shared Function LoadStochastic_KI(ByVal str_Scen As String) As ArrayList
        Dim str_Filename As String

        str_Filename = GetStochasticPath(str_Scen) & "KI"
        ' Empty-list fallback as in the demographic loaders.
        Return LoadBinaryArrayList(str_Filename)

    End Function

    ' ICE

    Friend Shared Function LoadStochastic_ICE(ByVal str_Scen As String) As ArrayList
        Dim str_Filename As String

        str_Filename = GetStochasticPath(str_Scen) & "ICE"
        ' Empty-list fallback as in the demographic loaders.
        Return LoadBinaryArrayList(str_Filename)

    End Function

    ' PAIRS

    Friend Shared Function LoadStochastic_PAIRS(ByVal str_Scen As String) As ArrayList
        Dim str_Filename As String

        str_Filename = GetStochasticPath(str_Scen) & "PAIRS"
        ' Empty-list fallback as in the demographic loaders.
        Return LoadBinaryArrayList(str_Filename)
    End Function

    ' IMPORTS

    Friend Shared Function LoadStochastic_IMPORTS(ByVal str_Scen As String) As ArrayList
        Dim str_Filename As String

        str_Filename = GetStochasticPath(str_Scen) & "IMPORTS"
        ' Empty-list fallback as in the demographic loaders.
        Return LoadBinaryArrayList(str_Filename)
    End Function

    ' EXPORTS

    Friend Shared Function LoadStochastic_EXPORTS(ByVal str_Scen As String) As ArrayList
        Dim str_Filename As String

        str_Filename = GetStochasticPath(str_Scen) & "EXPORTS"
        ' Empty-list fallback as in the demographic loaders.
        Return LoadBinaryArrayList(str_Filename)
    End Function

    ' CATASTROPHES

    Friend Shared Function LoadStochastic_CATASTROPHES(ByVal str_Scen As String) As ArrayList
        Dim str_Filename As String

        str_Filename = GetStochasticPath(str_Scen) & "CATASTROPHES"

        ' Empty-list fallback as in the demographic loaders.
        Return LoadBinaryArrayList(str_Filename)

    End Function

    ' SD FILES 

    ' SD_TOTAL_N

    Friend Shared Function LoadStochastic_SD_TOTAL_N(ByVal str_Scen As String) As ArrayList
        Dim str_Filename As String

        str_Filename = GetStochasticPath(str_Scen) & "SD_TOTAL_N"

        ' The SD_ result files use the same serialized-list format and empty-list fallback as the
        ' other stochastic lists.
        Return LoadBinaryArrayList(str_Filename)

    End Function

    ' SD_MALE_N

    Friend Shared Function LoadStochastic_SD_MALE_N(ByVal str_Scen As String) As ArrayList
        Dim str_Filename As String

        str_Filename = GetStochasticPath(str_Scen) & "SD_MALE_N"

        ' Same SD_ format and empty-list fallback as SD_TOTAL_N.
        Return LoadBinaryArrayList(str_Filename)

    End Function

    ' SD_FEMALE_N

    Friend Shared Function LoadStochastic_SD_FEMALE_N(ByVal str_Scen As String) As ArrayList
        Dim str_Filename As String

        str_Filename = GetStochasticPath(str_Scen) & "SD_FEMALE_N"

        ' Same SD_ format and empty-list fallback as SD_TOTAL_N.
        Return LoadBinaryArrayList(str_Filename)

    End Function

    ' SD_GD

    Friend Shared Function LoadStochastic_SD_GD(ByVal str_Scen As String) As ArrayList
        Dim str_Filename As String

        str_Filename = GetStochasticPath(str_Scen) & "SD_GD"

        ' Same SD_ format and empty-list fallback as SD_TOTAL_N.
        Return LoadBinaryArrayList(str_Filename)

    End Function

    ' SD_KI

    Friend Shared Function LoadStochastic_SD_KI(ByVal str_Scen As String) As ArrayList
        Dim str_Filename As String

        str_Filename = GetStochasticPath(str_Scen) & "SD_KI"

        ' Same SD_ format and empty-list fallback as SD_TOTAL_N.
        Return LoadBinaryArrayList(str_Filename)

    End Function

    ' SD_ICE

    Friend Shared Function LoadStochastic_SD_ICE(ByVal str_Scen As String) As ArrayList
        Dim str_Filename As String

        str_Filename = GetStochasticPath(str_Scen) & "SD_ICE"

        ' Same SD_ format and empty-list fallback as SD_TOTAL_N.
        Return LoadBinaryArrayList(str_Filename)

    End Function

    ' MALE_AGEP

    Friend Shared Function LoadStochastic_MALE_AGEP(ByVal str_Scen As String) As Double(,)
        Dim str_Filename As String
        Dim obj As Object

        str_Filename = GetStochasticPath(str_Scen) & "MALE_AGEP"

        ' Unlike LoadBinaryArrayList, a rejected result here gives Nothing, not an empty array, so
        ' callers must check before indexing.
        obj = SerializationFunctions.Deserialize(str_Filename)

        If GlobalFunctions.IsObject(obj) Then
            ' A serialized value of any other type makes CType throw InvalidCastException.
            Return CType(obj, Double(,))
        Else
            Return Nothing
        End If
    End Function

    ' FEMALE_AGEP

    Friend Shared Function LoadStochastic_FEMALE_AGEP(ByVal str_Scen As String) As Double(,)
        Dim str_Filename As String
        Dim obj As Object

        str_Filename = GetStochasticPath(str_Scen) & "FEMALE_AGEP"

        ' Same handling as MALE_AGEP: Nothing when IsObject rejects the result.
        obj = SerializationFunctions.Deserialize(str_Filename)

        If GlobalFunctions.IsObject(obj) Then
            Return CType(obj, Double(,))
        Else
            Return Nothing
        End If
    End Function

    '/*************************************************************/
    '/************** RISK RESULTS ********************************/
    '/*************************************************************/

    ' RISK

    Friend Shared Function LoadRisk_RISK(ByVal i_Suffix As Integer) As String
        Dim str_Filename As String

        ' The integer suffix is appended as text, so a suffix of 3 reads the file RISK3.
        str_Filename = GetRiskPath() & "RISK" & i_Suffix
        If File.Exists(str_Filename) Then
            Return LoadMultiLineString(str_Filename)
        Else
            ' A missing file returns an empty string, not Nothing as LoadNotes does.
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Collects RISK1 to RISK5 from the scenario's risk folder and silently skips any that are
    ''' missing. List positions therefore do not always match suffixes: if only RISK2 is absent,
    ''' index 1 holds RISK3.
    ''' </summary>
    Friend Shared Function LoadRisk_RISK(ByVal str_Scen As String) As ArrayList
        Dim str_Filename As String
        Dim al_Load As ArrayList

        al_Load = New ArrayList

        For i As Integer = 1 To 5
            str_Filename = GetRiskPath(str_Scen) & "RISK" & i
            If File.Exists(str_Filename) Then
                al_Load.Add(LoadMultiLineString(str_Filename))
            End If
        Next

        Return al_Load

    End Function

    Friend Shared Sub LoadRisk_RISKSCORES(ByVal dg_RiskResults As DataGrid)
        Dim str_Filename As String

        str_Filename = GetRiskPath() & "RISKSCORES"

        If File.Exists(str_Filename) Then
            ' Each RISKSCORES record is a single line, placed in column 2; columns 0 and 1 are not
            ' written.
            LoadCountGrid(2, 2, dg_RiskResults, str_Filename)
        End If

    End Sub

    ''' <summary>
    ''' Returns the RISKSCORES lines in file order, one entry per record. A missing file gives an
    ''' empty list.
    ''' </summary>
    Friend Shared Function LoadRisk_RISKSCORES(ByVal str_Scen As String) As ArrayList
        Dim str_Filename As String
        Dim instream As StreamReader = Nothing
        Dim al_Load As ArrayList
        Dim i_RowCount, i_Row As Integer

        al_Load = New ArrayList
        str_Filename = GetRiskPath(str_Scen) & "RISKSCORES"
        If File.Exists(str_Filename) Then
            Try
                instream = File.OpenText(str_Filename)
                ' The count line sets how many following lines are taken; any lines beyond that
                ' count are ignored.
                i_RowCount = CInt(instream.ReadLine)
                For i_Row = 0 To i_RowCount - 1
                    al_Load.Add(instream.ReadLine)
                Next
            Finally
                If GlobalFunctions.IsObject(instream) Then instream.Close()
            End Try
        End If

        Return al_Load

    End Function

    Friend Shared Sub LoadResilience_RESILIENCE(ByVal i_Suffix As Integer, ByVal dg_ResilienceResults As DataGrid)
        Dim str_Filename As String

        ' The integer suffix is appended as text, as in LoadRisk_RISK.
        str_Filename = GetResiliencePath() & "RESILIENCE" & i_Suffix

        If File.Exists(str_Filename) Then
            ' The whole multi-line text goes into a single cell in row 0, at the column equal to
            ' i_Suffix, so the grid needs at least i_Suffix + 1 columns.
            dg_ResilienceResults.Item(0, i_Suffix) = LoadMultiLineString(str_Filename)
        End If
    End Sub

    Friend Shared Function LoadSRAP_ITERATIONS() As String

        ' The subfolder is part of the name passed on, so the file is read from the Setup folder
        ' under the project path.
        Return LoadString(GetProjectPath() & "Setup\ITERATIONS")

    End Function

    Friend Shared Function LoadSRAP_PROJECTS() As ArrayList
        Dim al_Load As ArrayList

        al_Load = New ArrayList
        ' The list is created new, so the Reset inside LoadArrayList acts on an empty list. Lines
        ' are kept as strings, blanks included.
        LoadArrayList(al_Load, GetProjectPath() & "Setup\PROJECTS", "STR")
        Return al_Load

    End Function

    Friend Shared Function LoadSRAP_RISKREPORTGRID() As Integer
        Dim str_Filename As String

        str_Filename = GetProjectPath() & "Results\RISKREPORTGRID"
        ' Returns 0 when the report file is absent, where most other count loaders would let
        ' OpenText throw.
        If File.Exists(str_Filename) Then
            Return LoadCount(str_Filename)
        Else
            Return 0
        End If
    End Function

    Friend Shared Sub LoadSRAP_RISKREPORTGRID(ByVal dg_RiskReport As DataGrid)
        Dim str_Filename As String

        str_Filename = GetProjectPath() & "Results\RISKREPORTGRID"
        If File.Exists(str_Filename) Then
            ' Each report record is seven lines, filling columns 0 to 6; nothing happens if the
            ' file is absent.
            LoadCountGrid(0, 6, dg_RiskReport, str_Filename)
        End If
    End Sub
End Class
