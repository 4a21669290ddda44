''' <summary>
''' Reads the MOVES table into seven parallel transfer lists. It then orders them by animal, by date
''' within each animal, and by transfer code within the same date.
''' </summary>
Friend NotInheritable Class MovesReader
    
    '********************************************************************************
    Friend Shared Sub Read(ByVal str_FullPath As String, ByVal bar As IProgressBar, ByVal SI As StudbookImporter)
        '********************************************************************************
        'DESCRIPTION:    Low-level function to read animal movment details from the MOVES table
        'REVISIONS:      06 May 2014
        '********************************************************************************
        Dim odbc_Connection As System.Data.Odbc.OdbcConnection = Nothing
        Dim odbc_Command As System.Data.Odbc.OdbcCommand = Nothing
        Dim odbc_Data_Reader As System.Data.Odbc.OdbcDataReader = Nothing
        Dim bool_Data_Valid, bool_Include_Move As Boolean
        Dim dt_Date As Date
        Dim int_InstCode As Integer

        ' The reader and connection are closed even on failure. The sorting below runs only after
        ' a successful read.
        Try

            ' Create connection to the studbook dBASE file
            odbc_Connection = OdbcFunctions.CreateConnection(System.IO.Path.GetDirectoryName(str_FullPath), System.IO.Path.GetFileName(str_FullPath))
            ' Create a command to query the studbook
            odbc_Command = New System.Data.Odbc.OdbcCommand("SELECT * FROM MOVES", odbc_Connection)
            ' Open the connection
            odbc_Connection.Open()
            ' Execute the query to read records
            odbc_Data_Reader = odbc_Command.ExecuteReader

            ' Loop until the end of the data
            While odbc_Data_Reader.Read()

                ' Cleared each row so a failed conversion cannot reuse the previous row's values.
                Dim str_ID As String = Nothing
                Dim str_Transfer_Code As String = Nothing
                Dim str_Transfer_Inst As String = Nothing
                Dim str_Date_Estimated As String = Nothing
                Dim str_LostToFollowUp As String = Nothing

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
                    ' Columns are read by position: 0 ID, 1 code, 2 include flag, 4 institution, 6
                    ' date, 7 estimated flag, 9 lost to follow-up, 10 institution code.
                    str_Transfer_Code = OdbcFunctions.ConvertStringField(odbc_Data_Reader.Item(1))
                    bool_Include_Move = OdbcFunctions.ConvertBooleanField(odbc_Data_Reader.Item(2))
                    str_Transfer_Inst = OdbcFunctions.ConvertStringField(odbc_Data_Reader.Item(4))
                    dt_Date = OdbcFunctions.ConvertDateField(odbc_Data_Reader.Item(6))
                    str_Date_Estimated = OdbcFunctions.ConvertStringField(odbc_Data_Reader.Item(7))
                    str_LostToFollowUp = OdbcFunctions.ConvertStringField(odbc_Data_Reader.Item(9))
                    int_InstCode = OdbcFunctions.ConvertIntegerField(odbc_Data_Reader.Item(10))

                    ' A row is kept only if it has an ID, its include flag is set, and its code is
                    ' not one of the five excluded codes.
                    bool_Data_Valid = IsObject(str_ID) And
                                      bool_Include_Move And
                                      Not (str_Transfer_Code = "2I") And
                                      Not (str_Transfer_Code = "2O") And
                                      Not (str_Transfer_Code = "2S") And
                                      Not (str_Transfer_Code = "DI") And
                                      Not (str_Transfer_Code = "DO")

                Catch

                    ' An error occurred converting the fields e.g. invalid date
                    bool_Data_Valid = False

                End Try

                If bool_Data_Valid Then

                    ' Data seems fine..

                    SI.g_al_TransferIdList.Add(str_ID)
                    ' These seven lists are parallel. Every add, move or swap must apply to all of
                    ' them.
                    SI.g_al_TransCodeList.Add(str_Transfer_Code)
                    SI.g_al_TransLocationList.Add(str_Transfer_Inst)
                    SI.g_al_TransDateList.Add(dt_Date)
                    SI.g_al_TDateEstList.Add(str_Date_Estimated)
                    SI.g_al_LostToFollowUpList.Add(str_LostToFollowUp)
                    ' An institution code of zero is stored as 999999999.
                    If int_InstCode = 0 Then
                        SI.g_al_TransInstCodeList.Add(999999999)
                    Else
                        SI.g_al_TransInstCodeList.Add(int_InstCode)
                    End If

                Else

                    ' Bad data

                End If

                ' Update the progress bar
                bar.Increment()

            End While

        Finally

            ' Close object to release file handle
            If IsObject(odbc_Data_Reader) Then odbc_Data_Reader.Close()
            If IsObject(odbc_Connection) Then odbc_Connection.Close()

        End Try

        ' If the moves table is not sorted by date then the program will throw a hissy fit when detecting a skipped acquisition
        ' Hence sort them by date, having first sorted by ID

        SortByID(SI)

        ' Next sort by date whilst still grouped by ID
        SortByTranDate(SI)

        ' Finally for animals with multiple events on the same date - place the correct transcode before the acquisition - again, whilst still grouped by ID and ordered by date
        SortyByTranCode(SI)

    End Sub

    ''' <summary>
    ''' Makes each ID's rows contiguous while keeping the order in which IDs first appear and the
    ''' row order within each ID.
    ''' For example, IDs A,B,A become A,A,B: at i = 2, A's run ends at index 0, so row 2 moves to
    ''' index 1.
    ''' </summary>
    Private Shared Sub SortByID(ByVal SI As StudbookImporter)

        Dim str_PreviousID, str_CurrentID As String
        Dim i_Move_index, j_Move_index As Integer
        ' Sort the transfers by ID number
        For i As Integer = 1 To SI.g_al_TransferIdList.Count - 1
            ' As we loop through the list, compare the current item with the previous item
            str_PreviousID = CStr(SI.g_al_TransferIdList(i - 1))
            str_CurrentID = CStr(SI.g_al_TransferIdList(i))

            ' If the IDs are different...
            If Not str_PreviousID = str_CurrentID Then
                ' find the index with the current movement ID in the whole list of movement IDs
                i_Move_index = SI.g_al_TransferIdList.IndexOf(str_CurrentID)

                ' if the index of the animal in the moves file is < the current count
                If i_Move_index < i Then
                    ' Rows before i are already grouped, so the run of this ID starts at its first
                    ' index and ends at the first different ID.
                    j_Move_index = i_Move_index
                    For j As Integer = (i_Move_index + 1) To i - 1
                        ' while the ID of animal in the moves file is not equal to the next in the moves file
                        ' then find the index of the last occurence - this could be up to the next ID in the moves list
                        If Not CStr(SI.g_al_TransferIdList(j)) = str_CurrentID Then Exit For
                        j_Move_index = j
                    Next
                    ' Remove and insert the group of the current move ID n the array list
                    ' in position of that move ID just before our current ID count - can be dynamical if more than 1 move
                    RemoveAndInsert(i, j_Move_index + 1, SI.g_al_TransferIdList)
                    RemoveAndInsert(i, j_Move_index + 1, SI.g_al_TransCodeList)
                    RemoveAndInsert(i, j_Move_index + 1, SI.g_al_TransLocationList)
                    RemoveAndInsert(i, j_Move_index + 1, SI.g_al_TransDateList)
                    RemoveAndInsert(i, j_Move_index + 1, SI.g_al_TDateEstList)
                    RemoveAndInsert(i, j_Move_index + 1, SI.g_al_LostToFollowUpList)
                    RemoveAndInsert(i, j_Move_index + 1, SI.g_al_TransInstCodeList)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Callers always pass an insert index no greater than the remove index. Removing first then
    ''' leaves the insert position unchanged.
    ''' </summary>
    Private Shared Sub RemoveAndInsert(ByVal i_RemoveIndex As Integer, ByVal i_InsertIndex As Integer, ByVal al_ArrayList As ArrayList)

        '********************************************************************************
        'DESCRIPTION: Remove an item from one position in an arraylist, and insert it into another 
        'ASSUMPTIONS: Moving a variable to a different position in an arraylist 
        'NOTES: 20th August 2005
        '********************************************************************************

        ' set temp variable to item at RemoveIndex
        Dim var_Item_To_Move As Object = al_ArrayList(i_RemoveIndex)
        ' remove the item at the RemoveIndex from the arraylist
        al_ArrayList.RemoveAt(i_RemoveIndex)
        ' insert the item at the InsertIndex into the arraylist
        al_ArrayList.Insert(i_InsertIndex, var_Item_To_Move)

    End Sub

    ''' <summary>
    ''' Depends on SortByID having run first: LastIndexOf marks the end of an animal's rows only
    ''' when they are contiguous. Each group, even a single row, is sorted across all seven lists.
    ''' </summary>
    Private Shared Sub SortByTranDate(ByVal SI As StudbookImporter)
        Dim i_ID_index As Integer
        ' After being sorted by ID, the array is then reordered within
        ' each animal by date
        i_ID_index = 0

        Do While i_ID_index < SI.g_al_TransferIdList.Count
            Dim str_CurrentID As String
            Dim i_First_Index, i_Last_Index As Integer
            str_CurrentID = CStr(SI.g_al_TransferIdList(i_ID_index))
            i_First_Index = i_ID_index
            i_Last_Index = SI.g_al_TransferIdList.LastIndexOf(str_CurrentID)
            ArrayListFunctions.SortByDate(i_First_Index, i_Last_Index, _
              SI.g_al_TransDateList, _
              SI.g_al_TransferIdList, _
              SI.g_al_TransCodeList, _
              SI.g_al_TransLocationList, _
              SI.g_al_TDateEstList, _
              SI.g_al_LostToFollowUpList, _
              SI.g_al_TransInstCodeList)
            ' Jump to the first row of the next animal.
            i_ID_index = i_Last_Index + 1
        Loop
    End Sub

    ''' <summary>
    ''' A single forward pass of adjacent swaps between rows with the same ID and date. A BA row can
    ''' move down several places in one pass, since it is compared again at the next index. An AA or
    ''' AB row moves up at most one place.
    ''' </summary>
    Private Shared Sub SortyByTranCode(ByVal SI As StudbookImporter)
        Dim str_CurrentID, str_PrevID, str_PrevCode, str_CurrentTranCode As String
        Dim dt_PrevDate, dt_CurrentDate As Date
        For i As Integer = 1 To SI.g_al_TransferIdList.Count - 1
            ' As we loop through the list, compare the current item with the previous item
            ' Check that we are currently looping through events for the same ID with the same date
            ' Then if the first is barcode change and the second is not, or if the first is a trapped / seen / observed and the second is an acquisition
            ' Then swap the two moves
            str_PrevID = CStr(SI.g_al_TransferIdList(i - 1))
            str_CurrentID = CStr(SI.g_al_TransferIdList(i))
            If str_CurrentID = str_PrevID Then
                dt_PrevDate = CDate(SI.g_al_TransDateList(i - 1))
                dt_CurrentDate = CDate(SI.g_al_TransDateList(i))
                ' Dates must match exactly, including any time of day.
                If dt_PrevDate = dt_CurrentDate Then
                    str_PrevCode = CStr(SI.g_al_TransCodeList(i - 1))
                    str_CurrentTranCode = CStr(SI.g_al_TransCodeList(i))
                    If str_PrevCode = "BA" And Not str_CurrentTranCode = "BA" Then
                        ArrayListFunctions.Swap(i - 1, i, SI.g_al_TransferIdList, SI.g_al_TransCodeList, _
                                                                   SI.g_al_TransLocationList, SI.g_al_TransDateList, _
                                                                   SI.g_al_TDateEstList, SI.g_al_LostToFollowUpList, SI.g_al_TransInstCodeList)
                    ElseIf (str_PrevCode = "AS" Or str_PrevCode = "BI") And (str_CurrentTranCode = "AA" Or str_CurrentTranCode = "AB") Then
                        ArrayListFunctions.Swap(i - 1, i, SI.g_al_TransferIdList, SI.g_al_TransCodeList, _
                                                                   SI.g_al_TransLocationList, SI.g_al_TransDateList, _
                                                                   SI.g_al_TDateEstList, SI.g_al_LostToFollowUpList, SI.g_al_TransInstCodeList)
                    End If
                End If
            End If
        Next
    End Sub
    
End Class
