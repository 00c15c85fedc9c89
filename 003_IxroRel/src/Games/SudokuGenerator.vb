' Fills a grid cell by cell with random values so that no value repeats along the same i, along
' the same j or inside a box. GenerateNumbers moves a cursor held in the fields i and j across the
' grid. For each cell, GetOpportunityNumbers collects the values still allowed, and it calls
' CheckGrid to store the box bounds in mini, maxi, minj and maxj. A random draw is kept only when
' it is among the allowed values; when a cell has none left, the grid is cleared and refilled from
' the start, except at two special cursor positions.
Namespace Games
	Public Class SudokuGenerator

		Dim _TotalColumns As Integer = 9
		Dim _TotalRows As Integer = 9

		''' <summary>
		''' Gets or sets Column Count
		''' </summary>
		Public Property ColumnCount() As Integer
			Get
				Return _TotalColumns
			End Get
			Set(ByVal value As Integer)
				_TotalColumns = value
			End Set
		End Property
		''' <summary>
		''' Gets or sets Row Count
		''' </summary>
		Public Property RowCount() As Integer
			Get
				Return _TotalRows
			End Get
			Set(ByVal value As Integer)
				_TotalRows = value
			End Set
		End Property

		''' <summary>
		''' Initialize a new instance of Class
		''' </summary>
		Public Sub New()

		End Sub
		''' <summary>
		''' Initialize a new instance of class
		''' </summary>
		''' <param name="ColumnCount">Column Count</param>
		''' <param name="RowCount">Row Count</param>
		Public Sub New(ByVal ColumnCount As Integer, ByVal RowCount As Integer)
			Me._TotalColumns = ColumnCount
			Me._TotalRows = RowCount
		End Sub

		Private SudokuArray(_TotalColumns - 1, _TotalRows - 1) As Integer
		Private OpportunityNumbers As New List(Of Integer)

		''' <summary>
		''' The cursor of the cell being filled, shared by GenerateNumbers and
		''' GetOpportunityNumbers; mini to maxj hold the box bounds written by CheckGrid.
		''' </summary>
		Private i As Integer
		Private j As Integer
		Private mini As Integer
		Private minj As Integer
		Private maxi As Integer
		Private maxj As Integer

		Private Sub ClearArray()
			For i As Integer = 0 To _TotalColumns - 1
				For j As Integer = 0 To _TotalRows - 1
					SudokuArray(i, j) = 0
				Next
			Next
		End Sub
		''' <summary>
		''' Rebuilds OpportunityNumbers for the cell at (i, j). A value from 1 to _TotalRows is kept
		''' only if it is absent from the earlier cells with the same i, the earlier cells with the
		''' same j, and the box. Unfilled cells are still zero, so they never match a candidate.
		''' </summary>
		Private Sub GetOpportunityNumbers()
			Dim flag As Boolean
			OpportunityNumbers.Clear()
			For JJ As Integer = 1 To _TotalRows
				For JK As Integer = 0 To j - 1
					If SudokuArray(i, JK) = JJ Then
						flag = True
					End If
					If flag Then
						Exit For
					End If
				Next
				' flag is cleared after each rejected value so that the next candidate starts
				' unmarked.
				If flag Then
					flag = False
				Else
					For ik As Integer = 0 To i - 1
						If SudokuArray(ik, j) = JJ Then
							flag = True
						End If
						If flag Then
							Exit For
						End If
					Next
					If flag Then
						flag = False
					Else
						' This call must come before the box scan, because the scan reads the
						' bounds it stores in the shared fields.
						CheckGrid(i, j)
						Dim ikf As Integer
						Dim jkf As Integer
						For ikf = mini To maxi
							For jkf = minj To maxj
								If SudokuArray(ikf, jkf) = JJ Then
									flag = True
								End If
								If flag Then
									Exit For
								End If
							Next
							If flag Then
								Exit For
							End If
						Next
						If Not flag Then
							OpportunityNumbers.Add(JJ)
						Else
							flag = False
						End If
					End If
				End If
			Next
		End Sub
		''' <summary>
		''' Sets the bounds of the box that holds (i, j) for grid sizes 4 (2 by 2 boxes), 6 (2 along
		''' i by 3 along j) and 9 (3 by 3). For example, with size 9, i = 4 and j = 7 give i from 3
		''' to 5 and j from 6 to 8. For any other size, the bounds keep their previous values.
		''' </summary>
		Private Sub CheckGrid(ByVal i As Integer, ByVal j As Integer)
			Select Case _TotalColumns
				Case 4
					If i <= 1 And j <= 3 Then
						mini = 0
						maxi = 1
						If (j <= 1) Then
							minj = 0
							maxj = 1
						ElseIf (j <= 3) Then
							minj = 2
							maxj = 3
						End If
					ElseIf i <= 3 And j <= 3 Then
						mini = 2
						maxi = 3
						If (j <= 1) Then
							minj = 0
							maxj = 1
						ElseIf (j <= 3) Then
							minj = 2
							maxj = 3
						End If
					End If
				Case 6
					If i <= 1 And j <= 5 Then
						mini = 0
						maxi = 1
						If (j <= 2) Then
							minj = 0
							maxj = 2
						ElseIf (j <= 5) Then
							minj = 3
							maxj = 5
						End If
					ElseIf i <= 3 And j <= 5 Then
						mini = 2
						maxi = 3
						If (j <= 2) Then
							minj = 0
							maxj = 2
						ElseIf (j <= 5) Then
							minj = 3
							maxj = 5
						End If
					ElseIf i <= 5 And j <= 5 Then
						mini = 4
						maxi = 5
						If (j <= 2) Then
							minj = 0
							maxj = 2
						ElseIf (j <= 5) Then
							minj = 3
							maxj = 5
						End If
					End If
				Case 9
					If i <= 2 And j <= 11 Then
						mini = 0
						maxi = 2
						If (j <= 2) Then
							minj = 0
							maxj = 2
						ElseIf (j <= 5) Then
							minj = 3
							maxj = 5
						ElseIf (j <= 8) Then
							minj = 6
							maxj = 8
						End If
					ElseIf i <= 5 And j <= 11 Then
						mini = 3
						maxi = 5
						If (j <= 2) Then
							minj = 0
							maxj = 2
						ElseIf (j <= 5) Then
							minj = 3
							maxj = 5
						ElseIf (j <= 8) Then
							minj = 6
							maxj = 8
						End If
					ElseIf i <= 8 And j <= 11 Then
						mini = 6
						maxi = 8
						If (j <= 2) Then
							minj = 0
							maxj = 2
						ElseIf (j <= 5) Then
							minj = 3
							maxj = 5
						ElseIf (j <= 8) Then
							minj = 6
							maxj = 8
						End If
					ElseIf i <= 11 And j <= 11 Then
						mini = 9
						maxi = 11
						If (j <= 2) Then
							minj = 0
							maxj = 2
						ElseIf (j <= 5) Then
							minj = 3
							maxj = 5
						ElseIf (j <= 8) Then
							minj = 6
							maxj = 8
						End If
					End If
			End Select
		End Sub
		''' <summary>
		''' Returns Random Selection Of Sudoku Numbers 
		''' </summary>
		Public Function GetSudokuNumbers() As Integer(,)
			' Returns the field array itself, so a later call refills the grid that the caller
			' already holds.
			GenerateNumbers()
			Return SudokuArray
		End Function
		Private Sub GenerateNumbers()
			Dim flag As Boolean
			Dim Generated As Integer
			ClearArray()
			Dim rnd As New Random
			Dim r As Integer
			i = 0
			j = 0
			Do
				' Next(1, n + 1) yields a value from 1 to n inclusive.
				Generated = rnd.Next(1, _TotalColumns + 1)
				GetOpportunityNumbers()
				' For example, if cells (0,0) to (0,2) hold 5, 2 and 7, the candidates for (0,3)
				' are 1, 3, 4, 6, 8 and 9, so a draw of 2 leaves flag False and the loop draws
				' again.
				For kj As Integer = 0 To OpportunityNumbers.Count - 1
					If OpportunityNumbers(kj) = Generated Then
						flag = True
						Exit For
					End If
				Next
				If i = 10 Then
					Do
						GetOpportunityNumbers()
						If OpportunityNumbers.Count > 0 Then
							r = rnd.Next(0, OpportunityNumbers.Count)
							SudokuArray(i, j) = OpportunityNumbers(r)
							j = j + 1
							If j = _TotalRows Then
								i = i + 1
								j = 0
								If i = _TotalColumns Then
									Exit Sub
								End If
							End If
						Else
							For fill As Integer = 0 To _TotalRows - 1
								SudokuArray(i, fill) = 0
							Next
							j = 0
							i = 10
						End If

					Loop
				End If
				' When i reaches _TotalColumns every cell is filled, so i is reset and the loop
				' ends.
				If flag Then
					SudokuArray(i, j) = Generated
					j = j + 1
					If j = _TotalRows Then
						i = i + 1
						j = 0
						If i = _TotalColumns Then
							i = 0
							Exit Do
						End If
					End If
					flag = False
					OpportunityNumbers.Clear()
				Else
					' A draw that misses while candidates remain simply retries; only an empty
					' candidate list means the cell is stuck.
					If OpportunityNumbers.Count = 0 Then
						If i = 9 And j = 11 Or i = 10 And j = 10 Then
							j = 0
							OpportunityNumbers.Clear()
							flag = False
						Else
							flag = False
							' In that case the whole grid is discarded and filling restarts at (0,
							' 0).
							ClearArray()
							i = 0
							j = 0
						End If
					End If
				End If
			Loop
		End Sub
	End Class
End Namespace
