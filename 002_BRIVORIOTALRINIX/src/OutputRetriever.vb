' Takes three sets of cut-pass results from a TalvevioExpertMain instance and flattens each set
' into a Double array. When that instance raises ValueProvided, GetValues copies its three
' ArrayList arrays and then calls GetItem for indexes 0, 1 and 2. Those calls fill OutputItem1,
' OutputItem2 and OutputItem3 in that order. Until the event has fired, all six public arrays are
' Nothing.
Imports System.Collections
Public Class OutputRetriever

	''' <summary>
	''' WithEvents makes the Handles clause on GetValues subscribe to ValueProvided each time this
	''' field is assigned.
	''' </summary>
	Private WithEvents LocalMpf As TalvevioExpertMain

	Private Event ValuesPending()

	''' <summary>
	''' GetValues assigns these by reference, so they share the source object's ArrayList instances
	''' instead of holding copies.
	''' </summary>
	Public OutputValues1() As ArrayList
	Public OutputValues2() As ArrayList
	Public OutputValues3() As ArrayList

	''' <summary>
	''' Each slot holds one value from the matching OutputValues array, converted with CDbl and kept
	''' in list order.
	''' </summary>
	Public OutputItem1() As Double
	Public OutputItem2() As Double
	Public OutputItem3() As Double

	Public Sub New(ByVal mpf As TalvevioExpertMain)
		LocalMpf = mpf
	End Sub

	Public Sub GetValues() Handles LocalMpf.ValueProvided

		OutputValues1 = LocalMpf.OutputValues1
		OutputValues2 = LocalMpf.OutputValues2
		OutputValues3 = LocalMpf.OutputValues3


		For i = 0 To 2		  '' 3 Schnittpässe
			GetItem(i)
		Next

	End Sub


	Private Sub GetItem(ByVal iIndex As Integer)

		Dim iHeightLevelCount As Integer
		Dim iHeightLevelIndex As Integer

		Select Case iIndex

			''get values for upper taper
			Case 0
				If Not OutputValues1 Is Nothing Then

					''tlr cut items
					iHeightLevelCount = 3 * OutputValues1.Length
					' The array has room for three values per list. For example, two lists give
					' indexes 0 to 5: list 0 fills 0 to 2 and list 1 fills 3 to 5. A Nothing list
					' is skipped without moving the index, so later values shift down and the last
					' slots stay 0.
					If iHeightLevelCount <> 0 Then
						ReDim OutputItem1(iHeightLevelCount - 1)
						iHeightLevelIndex = 0

						For Each list As ArrayList In OutputValues1
							If list Is Nothing Then
								Continue For
							End If
							For Each itm In list
								OutputItem1(iHeightLevelIndex) = CDbl(itm)
								iHeightLevelIndex += 1
							Next
						Next
					Else

						' This branch is reached only when the array is empty. The loop below then
						' does nothing, and the result is one element holding 0.
						ReDim OutputItem1(0)
						iHeightLevelIndex = 0
						For Each list As ArrayList In OutputValues1
							If list Is Nothing Then
								Continue For
							End If
							For Each itm In list
								OutputItem1(iHeightLevelIndex) = CDbl(itm)
								iHeightLevelIndex += 1
							Next
						Next
					End If

				End If

				''vertical
			Case 1
				If Not OutputValues2 Is Nothing Then
					''tlr cut items
					iHeightLevelCount = 3 * OutputValues2.Length

					If iHeightLevelCount <> 0 Then
						ReDim OutputItem2(iHeightLevelCount - 1)
						iHeightLevelIndex = 0

						For Each list As ArrayList In OutputValues2
							If list Is Nothing Then
								Continue For
							End If
							For Each itm In list
								OutputItem2(iHeightLevelIndex) = CDbl(itm)
								iHeightLevelIndex += 1
							Next
						Next
					Else
						ReDim OutputItem2(0)
						iHeightLevelIndex = 0
						For Each list As ArrayList In OutputValues2
							If list Is Nothing Then
								Continue For
							End If
							For Each itm In list
								OutputItem2(iHeightLevelIndex) = CDbl(itm)
								iHeightLevelIndex += 1
							Next
						Next
					End If

				End If

				''lower taper
			Case 2
				If Not OutputValues3 Is Nothing Then
					''tlr cut items
					iHeightLevelCount = 3 * OutputValues3.Length
					If iHeightLevelCount <> 0 Then
						ReDim OutputItem3(iHeightLevelCount - 1)
						iHeightLevelIndex = 0

						For Each list As ArrayList In OutputValues3
							If list Is Nothing Then
								Continue For
							End If
							For Each itm In list
								OutputItem3(iHeightLevelIndex) = CDbl(itm)
								iHeightLevelIndex += 1
							Next
						Next
					Else
						ReDim OutputItem3(0)
						iHeightLevelIndex = 0
						For Each list As ArrayList In OutputValues3
							If list Is Nothing Then
								Continue For
							End If
							For Each itm In list
								OutputItem3(iHeightLevelIndex) = CDbl(itm)
								iHeightLevelIndex += 1
							Next
						Next
					End If

				End If
		End Select
	End Sub

End Class
