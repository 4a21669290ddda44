''' <summary>
''' Reads the MASTER table of the studbook. Read fills the genetic and demographic lists. ReadSire
''' and ReadDam fill the parent and offspring fecundity lists.
''' </summary>
Friend NotInheritable Class MasterReader

    '********************************************************************************
    Friend Shared Sub Read(ByVal str_FullPath As String, ByVal bar As IProgressBar, ByVal SI As StudbookImporter)
        '********************************************************************************
        'DESCRIPTION:    Low-level function to read animals from the MASTER table
        'REVISIONS:      06 May 2014
        '********************************************************************************
        Dim odbc_Connection As System.Data.Odbc.OdbcConnection = Nothing
        Dim odbc_Command As System.Data.Odbc.OdbcCommand = Nothing
        Dim odbc_Data_Reader As System.Data.Odbc.OdbcDataReader = Nothing
        Dim bool_Data_Valid As Boolean
        Dim sex As Integer
        Dim bdate As Date

        ' The reader and connection are closed even if the query fails. Connection and query
        ' errors are not caught here.
        Try

            ' Create connection to the studbook dBASE file
            odbc_Connection = OdbcFunctions.CreateConnection(System.IO.Path.GetDirectoryName(str_FullPath), System.IO.Path.GetFileName(str_FullPath))
            ' Create a command to query the studbook
            odbc_Command = New System.Data.Odbc.OdbcCommand("SELECT * FROM MASTER ORDER BY BDATE", odbc_Connection)
            ' Open the connection
            odbc_Connection.Open()
            ' Execute the query to read records
            odbc_Data_Reader = odbc_Command.ExecuteReader

            ' Loop until the end of the data
            While odbc_Data_Reader.Read()

                ' Declared inside the loop with an explicit Nothing so each row starts empty.
                ' Without the initializer, VB would carry the previous row's values into a row
                ' whose conversion fails.
                Dim str_ID As String = Nothing
                Dim str_Sire_ID As String = Nothing
                Dim str_Dam_ID As String = Nothing
                Dim str_Fate_Code As String = Nothing

                ' Check record for valid data in accession and location fields
                ' If all of the information doesn't exist on the holding then handle that error
                ' If data exists then attemp t to interpret field values
                ' If all data pieces are considered valid e.g. data exists, gender code is within range etc
                ' then set a Boolean flag to True

                Try

                    ' Data looks ok, try and read date
                    '*** Setting all data now because a failure of the CType will mean
                    '*** that nothing is written back to the SD (none of the arraylists
                    '*** will get Added to.
                    str_ID = OdbcFunctions.ConvertStringField(odbc_Data_Reader.Item(0))
                    ' Columns are read by position: 0 ID, 1 sex, 3 dam, 4 sire, 6 birth date, 7
                    ' fate. SELECT * therefore depends on the column order of MASTER.
                    str_Sire_ID = OdbcFunctions.ConvertStringField(odbc_Data_Reader.Item(4))
                    str_Dam_ID = OdbcFunctions.ConvertStringField(odbc_Data_Reader.Item(3))
                    sex = OdbcFunctions.ConvertIntegerField(odbc_Data_Reader.Item(1))
                    bdate = OdbcFunctions.ConvertDateField(odbc_Data_Reader.Item(6))
                    str_Fate_Code = OdbcFunctions.ConvertStringField(odbc_Data_Reader.Item(7))

                    '*** First, check that we have all we need
                    '*** there are animals that do not have designated sex, so we can't make use of them
                    '*** but their details are needed whne creating parents details
                    bool_Data_Valid = IsObject(str_ID) And
                                        IsObject(str_Sire_ID) And
                                        IsObject(str_Dam_ID)

                Catch

                    ' An error occurred converting the fields e.g. invalid date
                    bool_Data_Valid = False

                End Try

                ' Rows with a failed conversion or a missing ID, sire or dam are skipped but still
                ' counted in the progress bar. Fate is not checked, and a missing fate compares
                ' unequal to "U" in VB, so it is treated as a known fate.
                If bool_Data_Valid Then

                    ' Data seems fine..

                    ' *** Unknown and Multiple genetic codes are not correct and should be UNK
                    If str_Sire_ID.StartsWith("MULT") Or str_Sire_ID.StartsWith("UNK") Then str_Sire_ID = "UNK"
                    ' Every MULT or UNK parent code collapses to the single key "UNK".
                    If str_Dam_ID.StartsWith("MULT") Or str_Dam_ID.StartsWith("UNK") Then str_Dam_ID = "UNK"

                    ' *** Is this a wild animal?
                    ' *** Is it in the list of potential parent IDs already (has someone else breed from this?)
                    ' *** If an animal has been given a wild ID, but no other animal in the studbook has listed is as a parent, it has never been added to the genetic records.
                    ' *** So we need to add it now
                    ' *** Revised 02/05/2014 to bypass this for animals that have a parent tht is WXXXXXXX as the animal is not truly "wild"
                    If (str_Sire_ID.StartsWith("WILD") And str_Sire_ID.Length > 4) Then
                        ' A bare "WILD" is not added; only longer WILD-prefixed IDs are. IndexOf
                        ' stops a wild parent being added twice, including when the same ID is
                        ' both sire and dam. Because rows arrive in birth-date order, the wild
                        ' parent lands just before its first listed offspring.
                        If MainModule.SD.g_al_GeneticIDList.IndexOf(str_Sire_ID) < 0 Then
                            ' It's not in the list of the general uninfluential records, and is therefore unlikely to contribute any fecundity or genetic information - or is a dud
                            MainModule.SD.g_al_GeneticIDList.Add(str_Sire_ID)
                            ' The three genetic lists are parallel. Every add must touch all three
                            ' so indexes stay aligned, and a wild parent's own parents are
                            ' recorded as "WILD".
                            MainModule.SD.g_al_GeneticSireIdList.Add("WILD")
                            MainModule.SD.g_al_GeneticDamIdList.Add("WILD")
                        End If
                    End If
                    If (str_Dam_ID.StartsWith("WILD") And str_Dam_ID.Length > 4) Then
                        If MainModule.SD.g_al_GeneticIDList.IndexOf(str_Dam_ID) < 0 Then
                            ' It's not in the list of the general uninfluential records, and is therefore unlikely to contribute any fecundity or genetic information - or is a dud
                            MainModule.SD.g_al_GeneticIDList.Add(str_Dam_ID)
                            MainModule.SD.g_al_GeneticSireIdList.Add("WILD")
                            MainModule.SD.g_al_GeneticDamIdList.Add("WILD")
                        End If
                    End If

                    ' Regardless of animal's fate, we want to use them to pass on details of ancestry
                    MainModule.SD.g_al_GeneticIDList.Add(str_ID)
                    ' Every valid animal enters the genetic lists whatever its fate.
                    MainModule.SD.g_al_GeneticSireIdList.Add(str_Sire_ID)
                    MainModule.SD.g_al_GeneticDamIdList.Add(str_Dam_ID)

                    ' Only add to these lists if we actuall have an ID and a bdate for the animal - I think a known birthdate and sex is important information
                    If Not str_Fate_Code = "U" Then
                        ' g_al_IdList, g_al_SexIndex and SI.g_al_BDateList are parallel even
                        ' though they sit on different objects. Fate "U" animals go only to the U
                        ' lists, with no birth date.
                        MainModule.SD.g_al_IdList.Add(str_ID)
                        MainModule.SD.g_al_SexIndex.Add(sex)
                        SI.g_al_BDateList.Add(bdate)
                    Else
                        MainModule.SD.g_al_UIdList.Add(str_ID)
                        MainModule.SD.g_al_USexIndex.Add(sex)
                    End If

                Else

                    ' Bad data

                End If

                ' Update the progress bar
                bar.Increment()


            End While

        Finally

            ' Close object to release file handle

            If IsObject(odbc_Data_Reader) Then
                odbc_Data_Reader.Close()

            End If
            If IsObject(odbc_Connection) Then odbc_Connection.Close()

        End Try

    End Sub

    Friend Shared Sub ReadSire(ByVal str_FullPath As String, ByVal bar As IProgressBar, ByVal SI As StudbookImporter)
        '********************************************************************************
        'DESCRIPTION:    Low-level function to read animals details from the MASTER table
        'REVISIONS:      06 May 2014
        '********************************************************************************
        Dim odbc_Connection As System.Data.Odbc.OdbcConnection = Nothing
        Dim odbc_Command As System.Data.Odbc.OdbcCommand = Nothing
        Dim odbc_Data_Reader As System.Data.Odbc.OdbcDataReader = Nothing

        Try

            ' Create connection to the studbook dBASE file
            odbc_Connection = OdbcFunctions.CreateConnection(System.IO.Path.GetDirectoryName(str_FullPath), System.IO.Path.GetFileName(str_FullPath))
            ' Create a command to query the studbook
            odbc_Command = New System.Data.Odbc.OdbcCommand("SELECT * FROM MASTER ORDER BY SIRE_ID, BDATE", odbc_Connection)
            ' Open the connection
            odbc_Connection.Open()
            ' Execute the query to read records
            odbc_Data_Reader = odbc_Command.ExecuteReader

            ' Ordered by sire then birth date, so each sire's offspring arrive together in birth
            ' order.
            ReadFecundity(odbc_Data_Reader, False, SI.g_al_FecSireChildList, SI.g_al_FecSireList, bar)
            
        Finally

            ' Close object to release file handle
            If IsObject(odbc_Data_Reader) Then odbc_Data_Reader.Close()
            If IsObject(odbc_Connection) Then odbc_Connection.Close()

        End Try

    End Sub

    Friend Shared Sub ReadDam(ByVal str_FullPath As String, ByVal bar As IProgressBar, ByVal SI As StudbookImporter)
        '********************************************************************************
        'DESCRIPTION:    Low-level function to read animals details from the MASTER table
        'REVISIONS:      06 May 2014
        '********************************************************************************
        Dim odbc_Connection As System.Data.Odbc.OdbcConnection = Nothing
        Dim odbc_Command As System.Data.Odbc.OdbcCommand = Nothing
        Dim odbc_Data_Reader As System.Data.Odbc.OdbcDataReader = Nothing

        Try

            ' Create connection to the studbook dBASE file
            odbc_Connection = OdbcFunctions.CreateConnection(System.IO.Path.GetDirectoryName(str_FullPath), System.IO.Path.GetFileName(str_FullPath))
            ' Create a command to query the studbook
            odbc_Command = New System.Data.Odbc.OdbcCommand("SELECT * FROM MASTER ORDER BY DAM_ID, BDATE", odbc_Connection)
            ' Open the connection
            odbc_Connection.Open()
            ' Execute the query to read records
            odbc_Data_Reader = odbc_Command.ExecuteReader

            ' Same as ReadSire, but keyed on the dam column.
            ReadFecundity(odbc_Data_Reader, True, SI.g_al_FecDamChildList, SI.g_al_FecDamList, bar)

        Finally

            ' Close object to release file handle
            If IsObject(odbc_Data_Reader) Then odbc_Data_Reader.Close()
            If IsObject(odbc_Connection) Then odbc_Connection.Close()

        End Try

    End Sub

    ''' <summary>
    ''' The reader is already open and is consumed to its end. Closing it is left to the caller.
    ''' </summary>
    Private Shared Sub ReadFecundity(ByVal reader As System.Data.Odbc.OdbcDataReader, _
                                  ByVal bool_Dam As Boolean, _
                                  ByVal al_FecChildList As ArrayList, _
                                  ByVal al_FecParentList As ArrayList, _
                                  ByVal bar As IProgressBar)
        '********************************************************************************
        'DESCRIPTION:    The fecundity sections of the studbook file are read in
        'NOTES:          The file has already been opened and the reader is provided as the
        '                first parameter. 
        'REVISIONS:      06 May 2014
        '********************************************************************************

        Dim bool_Data_Valid As Boolean
        Dim str_Fate_Code As String

        While reader.Read()

            Dim str_Child As String = Nothing
            Dim str_Parent As String = Nothing
            ' Declared outside the loop, so it is cleared here for each row.
            str_Fate_Code = Nothing

            ' Check record for valid data in accession and location fields
            ' If all of the information doesn't exist on the holding then handle that error
            ' If data exists then attempt to interpret field values
            ' If all data pieces are considered valid e.g. data exists, gender code is within range etc
            ' then set a Boolean flag to True

            Try

                ' Data looks ok, try and read date
                '*** Setting all data now because a failure of the CType will mean
                '*** that nothing is written back to the SD (none of the arraylists 
                '*** will get Added to.
                str_Child = OdbcFunctions.ConvertStringField(reader.Item(0))
                If bool_Dam = True Then
                    ' Dam is column 3 and sire is column 4, matching Read.
                    str_Parent = OdbcFunctions.ConvertStringField(reader.Item(3))
                Else
                    str_Parent = OdbcFunctions.ConvertStringField(reader.Item(4))
                End If
                str_Fate_Code = OdbcFunctions.ConvertStringField(reader.Item(7))

                '*** First, check that we have all we need
                '*** there are animals that do not have designated sex, so we can't make use of them
                '*** but their details are needed when creating parents details
                bool_Data_Valid = IsObject(str_Child) And IsObject(str_Parent)

            Catch

                ' An error occurred converting the fields e.g. invalid date
                bool_Data_Valid = False

            End Try

            ' Offspring with any WILD-prefixed parent, including a bare "WILD", or with fate "U"
            ' are left out. UNK parents are kept under the key "UNK".
            If bool_Data_Valid Then

                ' Data seems fine..

                ' *** Unknown and Multiple genetic codes are not correct and should be UNK
                If str_Parent.StartsWith("MULT") Or str_Parent.StartsWith("UNK") Then str_Parent = "UNK"

                '*** revised 02/05/2014 to use animals that are of known parents and have fecundity - this is probably the majority of animals
                '*** as we already know their gender, we can bypass the gender check

                '*** dont do all this for animals that have a wild parent - we will already have them on the list from other progeny s
                '*** they will be used to work out genetic stuff, but they have no other relevance here
                If Not str_Parent.StartsWith("WILD") Then

                    '*** Or those that have their mortality biased by rearing - fate U (unknown)
                    If Not str_Fate_Code = "U" Then

                        ' The child and parent lists are parallel and must always be added to in
                        ' pairs.
                        al_FecChildList.Add(str_Child)
                        al_FecParentList.Add(str_Parent)

                    End If

                End If

            Else

                ' Bad data

            End If

            ' Update the progress bar
            bar.Increment()

        End While

    End Sub

End Class
