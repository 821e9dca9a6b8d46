Imports System
Imports System.Linq
''' <summary>
''' Holds the per-cut power, feed rate and radial offset for one section. The three arrays are
''' meant to stay as long as NumberOfCuts.
''' </summary>
Public Class VisionOffsetInfo
	Private _isEnabled As Boolean
	''' <summary>
	''' IsEnabled returns if the offsets at the coresponding heights are enabled or disabled.
	''' </summary>
	''' <value>Returns true if the Offset info is enabled</value>
	''' <returns>Return true if the offset is enabled</returns>
	''' <remarks>Is not enabled, when power is too high or corner radius is too small</remarks>
	Public Property IsEnabled() As Boolean
		Get
			Return Me._isEnabled
		End Get
		Set(ByVal value As Boolean)
			Me._isEnabled = value

			'we have to reset the values, when offset is not enabled
			If Not value Then
				' Disabling leaves empty arrays, not Nothing. Re-enabling restores nothing, so
				' NumberOfCuts has to be set again.
				Me._numberOfCuts = 0
				Me._powers = New Double(-1) {}
				Me._feedrates = New Double(-1) {}
				Me._offsets = New Double(-1) {}
			End If
		End Set
	End Property
	Private _numberOfCuts As Integer
	''' <summary>
	''' NumberOfCuts defines how many cut steps are needed to cut from start to end.
	''' </summary>
	''' <value>Returns the number of cuts to cut from start to end</value>
	''' <returns>Returns the number of cuts</returns>
	''' <remarks>Depending on OldVision number of cuts could be different on UT, CYL, LT</remarks>
	Public Property NumberOfCuts() As Integer
		Get
			Return Me._numberOfCuts
		End Get
		Set(ByVal value As Integer)
			Me._numberOfCuts = value
			''initialize arrays, we have to use the number of cuts
			If value > 0 Then
				' Each positive count allocates new zero-filled arrays and drops earlier
				' powers, feed rates and offsets, so set the count before the arrays. Zero or
				' a negative value changes only the count and keeps the old arrays.
				Me._powers = New Double(value - 1) {}
				Me._feedrates = New Double(value - 1) {}
				Me._offsets = New Double(value - 1) {}
			End If
		End Set
	End Property
	Private _powers As Double()

	''' <summary>
	''' Power for each cut
	''' </summary>
	''' <value>Array of doubles for the corresponding powers</value>
	''' <returns>Double[] containing the powers</returns>
	''' <remarks>First value of array defines the first power in [kW]</remarks>
	Public Property Powers() As Double()
		Get
			Return Me._powers
		End Get
		Set(ByVal value As Double())
			' The array is stored as given, with no length check against NumberOfCuts.
			Me._powers = value
		End Set
	End Property
	Private _feedrates As Double()
	''' <summary>
	''' cutrate[nck] for each cut
	''' </summary>
	''' <value>Array with cutrates for each cut</value>
	''' <returns>double[] containing the cutrates for each cut</returns>
	''' <remarks>First value defines the first cutrate of the first cut</remarks>
	Public Property Feedrates() As Double()
		Get
			Return Me._feedrates
		End Get
		Set(ByVal value As Double())
			Me._feedrates = value
		End Set
	End Property
	Private _offsets As Double()
	''' <summary>
	''' Radial Offset in [mm] for each cut. It describes the corner radius of the current cut step
	''' </summary>
	''' <value>Array with radialoffsets for each cut</value>
	''' <returns>double[] with radialoffsets for each cut</returns>
	''' <remarks>The first value in the array describes the corner radius of the first cut</remarks>
	Public Property Offsets() As Double()
		Get
			Return Me._offsets
		End Get
		Set(ByVal value As Double())
			Me._offsets = value

			'' round the values to 4 decimals
			If Not Me._offsets Is Nothing AndAlso Me._offsets.Count > 0 Then
				For i = 0 To Me._offsets.Count - 1
					Me._offsets(i) = Math.Round(Me._offsets(i), 4)
				Next
			End If
		End Set
	End Property
	Private _outputValues As ArrayList()

	Public Property OutputValues() As ArrayList()
		Get
			Return Me._outputValues
		End Get
		Set(ByVal value As ArrayList())
			Me._outputValues = value
		End Set
	End Property

End Class
