' Turns a DataGrid bound to a DataTable into an RTF table and splices RTF into a RichTextBox.
' GridToRtf gathers widths, headers and values through three helpers, each skipping the same
' column so the arrays stay aligned. ToRtf then writes the cell boundaries, an optional formatted
' header row and one row per data row.
Imports System.Windows.Forms

Friend NotInheritable Class RtfFunctions

#Region " Members "

	Friend Shared Sub AppendRtf(ByVal str_Rtf As String, ByVal rtbx As RichTextBox)
		' The fragment goes before the last closing brace, so it lands inside the document's outer
		' group rather than after it.
		rtbx.Rtf = rtbx.Rtf.Insert(rtbx.Rtf.LastIndexOf("}"), str_Rtf)
	End Sub

	Friend Shared Function GetWidths(ByVal grid As DataGrid, ByVal i_SkipCol As Integer) As Integer()
		Dim i_Col2 As Integer
		Dim mycols As Integer
		Dim ictr As Integer
		Dim GridTStyle As DataGridTableStyle
		Dim dt As DataTable

		dt = DirectCast(grid.DataSource, DataTable)
		GridTStyle = grid.TableStyles.Item(0)

		If i_SkipCol < 0 Then
			mycols = dt.Columns.Count
		Else
			' Any non-negative i_SkipCol reserves one slot fewer, matching the single column the
			' loop below leaves out.
			mycols = dt.Columns.Count - 1
		End If
		Dim i_Ary(mycols - 1) As Integer

		i_Col2 = 0
		For ictr = 0 To dt.Columns.Count - 1
			If ictr <> i_SkipCol Then
				' Width is scaled by 20 for RTF's twip-based \cellx positions, so 100 becomes
				' 2000. i_Col2 keeps the output packed: with four columns and column 1 skipped,
				' columns 0, 2 and 3 fill slots 0, 1 and 2.
				i_Ary(i_Col2) = (GridTStyle.GridColumnStyles(ictr).Width * 20)
				i_Col2 = i_Col2 + 1
			End If
		Next

		Return i_Ary
	End Function

	Friend Shared Function GetHeaders(ByVal grid As DataGrid, ByVal i_SkipCol As Integer) As String()
		Dim mycols As Integer
		Dim ictr As Integer
		Dim i_Col2 As Integer
		Dim GridTStyle As DataGridTableStyle
		Dim dt As DataTable

		dt = DirectCast(grid.DataSource, DataTable)
		GridTStyle = grid.TableStyles.Item(0)

		If i_SkipCol < 0 Then
			mycols = dt.Columns.Count
		Else
			mycols = dt.Columns.Count - 1
		End If
		Dim a_Headers(mycols - 1) As String
		i_Col2 = 0
		For ictr = 0 To dt.Columns.Count - 1
			If ictr <> i_SkipCol Then
				a_Headers(i_Col2) = GridTStyle.GridColumnStyles(ictr).HeaderText
				i_Col2 = i_Col2 + 1
			End If
		Next

		Return a_Headers
	End Function

	Friend Shared Function GetValues(ByVal grid As DataGrid, ByVal i_SkipCol As Integer) As String(,)
		Dim mycols As Integer
		Dim ictr As Integer
		Dim j_Col As Integer
		Dim K_Row As Integer
		Dim dt As DataTable

		dt = DirectCast(grid.DataSource, DataTable)

		If i_SkipCol < 0 Then
			mycols = dt.Columns.Count
		Else
			mycols = dt.Columns.Count - 1
		End If
		Dim a_Values(dt.Rows.Count - 1, mycols - 1) As String

		For K_Row = 0 To dt.Rows.Count - 1
			j_Col = 0
			For ictr = 0 To dt.Columns.Count - 1
				If ictr <> i_SkipCol Then
					' Rows are read from the DataTable in stored order, not from any sorted view
					' the grid shows.
					a_Values(K_Row, j_Col) = CStr(dt.Rows(K_Row).Item(ictr))
					j_Col = j_Col + 1
				End If
			Next
		Next

		Return a_Values
	End Function

	Friend Shared Function GridToRtf(ByVal grid As DataGrid) As String
		' -1 matches no column index, so every column is kept.
		Return GridToRtf(grid, -1)
	End Function
	Friend Shared Function GridToRtf(ByVal grid As DataGrid, ByVal i_SkipCol As Integer) As String
		' Headers are always bold and underlined here.
		Return ToRtf(GetWidths(grid, i_SkipCol), True, True, GetHeaders(grid, i_SkipCol), GetValues(grid, i_SkipCol))
	End Function

	Friend Shared Function ToRtf(ByVal widths As Integer(), ByVal bool_HeaderBold As Boolean, ByVal bool_HeaderUnderline As Boolean, ByVal headers As String(), ByVal values As String(,)) As String
		Dim i_WidthSum, i_Col, i_Row As Integer
		' \trowd begins a row definition, and \trgaph30 sets the half-gap between cells to 30
		' twips.
		Dim str_Ret As String = "\trowd\trgaph30"
		' Mono's RichTextBox drops the table words \cell and \row, so there cells end in a tab and
		' rows in a paragraph mark.
		Dim bool_Unix As Boolean = Environment.OSVersion.Platform = PlatformID.Unix
		Dim str_Cell As String = If(bool_Unix, "\tab ", "\cell ")
		Dim str_Row As String = If(bool_Unix, "\par ", "\row")

		'create table
		i_WidthSum = 0
		For i_Col = 0 To widths.Length - 1
			i_WidthSum += widths(i_Col)
			' \cellx takes each cell's right edge, so the widths are summed: 2000 and 1500 give
			' \cellx2000\cellx3500.
			str_Ret &= "\cellx" & i_WidthSum
		Next

		'create headers
		If GlobalFunctions.IsObject(headers) Then
			str_Ret &= "\intbl"
			If bool_HeaderBold Then str_Ret &= "\b"
			If bool_HeaderUnderline Then str_Ret &= "\ul"
			str_Ret &= " "
			For i_Col = 0 To headers.Length - 1
				str_Ret = str_Ret & headers(i_Col) & str_Cell
			Next
			str_Ret &= str_Row
			' Bold and underline are switched off after the header so the data rows are plain.
			If bool_HeaderBold Then str_Ret &= "\b0"
			If bool_HeaderUnderline Then str_Ret &= "\ul0"
		End If

		'add values
		For i_Row = 0 To values.GetLength(0) - 1
			' \intbl marks each row's paragraph as table content so it uses the cell boundaries
			' defined above.
			str_Ret &= "\intbl "
			For i_Col = 0 To values.GetLength(1) - 1
				str_Ret = str_Ret & values(i_Row, i_Col) & str_Cell
			Next
			str_Ret &= str_Row
		Next

		Return str_Ret
	End Function

#End Region

End Class
