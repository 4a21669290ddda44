''' <summary>
''' Reads the institution file, one institution per line, after clearing al_Inst. Reading stops at
''' the first line IsFieldEmpty reports as empty, so any lines after it are ignored.
''' </summary>
Friend NotInheritable Class FedReader
    
    '********************************************************************************
    Friend Shared Sub Read(ByVal str_FullPath As String, ByVal bar As IProgressBar, ByVal al_Inst As ArrayList)
        '********************************************************************************
        'DESCRIPTION:    Low-level function to read the insitution Fed file
        'REVISIONS:      06 May 2014
        '********************************************************************************
        Dim sr_InputProject As System.IO.StreamReader = Nothing
        Dim str_In As String

        ' Reset the array list that holds the institutions
        ArrayListFunctions.Reset(al_Inst)

        ' The reader is closed even when opening or reading throws. The exception still reaches
        ' the caller.
        Try

            ' Open project file and read institution information
            sr_InputProject = New System.IO.StreamReader(str_FullPath)
            ' Read first institution and advance reader by one position
            str_In = sr_InputProject.ReadLine()
            ' Unless we reach our first empty record, add the institution to the array and advance the reader by one position
            Do Until IsFieldEmpty(str_In)
                ' remove any leading spaces
                str_In = str_In.Trim()
                ' Add the institution to the array list
                al_Inst.Add(str_In)
                ' Advance the stream reader
                str_In = sr_InputProject.ReadLine()
                ' Update progress bar
                bar.Increment()
            Loop

        Finally

            ' Close files
            If IsObject(sr_InputProject) Then sr_InputProject.Close()

        End Try

    End Sub
    
End Class
