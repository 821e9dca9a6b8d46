Imports System
''' <summary>
''' All members for one section of the settings which are available on OldVision TE, ST, LT
''' </summary>
Public Class VisionSettingInfo
	''' <summary>
	''' This is a plain flag. Turning a section off keeps all its other values, unlike
	''' VisionOffsetInfo, which clears its data when disabled.
	''' </summary>
	Private _isEnabled As Boolean
	''' <summary>
	''' Returns if the section of Settings is enabled, what means If theupper taper, the lower taper or the straight part is visible.
	''' </summary>
	''' <value>Returns true if the upper taper, straight or lower taper settings is enabled</value>
	''' <returns>Returns if the section is enabled</returns>
	''' <remarks>If this section (UT, ST, LT) is not enabled, User will not see the setting part and
	''' will not get any variable values from this part</remarks>
	Public Property IsEnabled() As Boolean
		Get
			Return Me._isEnabled
		End Get
		Set(ByVal value As Boolean)
			Me._isEnabled = value
		End Set
	End Property

	''' <summary>
	''' Ra, Tkm, Te, HighSpeed, HighQuality and QualityTargetName start as String.Empty.
	''' PieceHeight, Tolerance, TaperAngle, SandblastElement, OptionElement and Strategy start
	''' as Nothing, so readers must handle both.
	''' </summary>
	Private _Ra As String = String.Empty
	''' <summary>
	''' Sets or gets the Ra value of this cut step [ym]
	''' </summary>
	''' <value>The Ra value to be set</value>
	''' <returns>Return the value of Ra</returns>
	''' <remarks>Indirect value got set by the MPF -> GetValue register access</remarks>
	Public Property Ra() As String
		Get
			Return Me._Ra
		End Get
		Set(ByVal value As String)
			' The value is kept as text with no numeric check or unit conversion, so parsing
			' is left to the reader. The same holds for Tkm, Te, HighSpeed and HighQuality.
			Me._Ra = value
		End Set
	End Property
	Private _tkm As String = String.Empty
	''' <summary>
	''' Sets or gets the TKM (taper cut mismatch) value for this cut step [mm]
	''' </summary>
	''' <value>The value for TKM to be set</value>
	''' <returns>Return the value of TKM</returns>
	''' <remarks>TKM is needed to estimate the wire geometry in incisions and narrow workpiece areas</remarks>
	Public Property Tkm() As String
		Get
			Return Me._tkm
		End Get
		Set(ByVal value As String)
			Me._tkm = value
		End Set
	End Property
	Private _te As String = String.Empty
	''' <summary>
	''' Sets or gets the TE (average taper error(ml), can also be seen as the average mismatch of the workpiece top side to to bottom side for one type of cut [mm]
	''' </summary>
	''' <value>The TE value to be set</value>
	''' <returns>Return the value for TE</returns>
	Public Property Te() As String
		Get
			Return Me._te
		End Get
		Set(ByVal value As String)
			Me._te = value
		End Set
	End Property

	Private _highSpeed As String = String.Empty
	''' <summary>
	''' Property for the value Max. cutting rate for cutting with high speed cutting in e.g. uppert and vertical.
	''' </summary>
	''' <value>Setting the value of HighSpeed cutting rate</value>
	''' <returns>Returning the value of the HS cutting rate</returns>
	Public Property HighSpeed() As String
		Get
			Return Me._highSpeed
		End Get
		Set(ByVal value As String)
			Me._highSpeed = value
		End Set
	End Property
	Private _highQuality As String = String.Empty
	''' <summary>
	''' Property for the value Max. cutting rate for cutting with high quality cutting in e.g. uppert and vertical.
	''' </summary>
	''' <value>Setting the value of HighQuality cutting rate</value>
	''' <returns>Returning the value of the HQ cutting rate</returns>
	Public Property HighQuality() As String
		Get
			Return Me._highQuality
		End Get
		Set(value As String)
			Me._highQuality = value
		End Set
	End Property

	Private _qualityTargetName As String = String.Empty
	''' <summary>
	''' Returns the name of the quality target.
	''' </summary>
	''' <value>Returns the name of the quality target</value>
	''' <returns>Return the name of the quality target</returns>
	Public Property QualityTargetName() As String
		Get
			Return Me._qualityTargetName
		End Get
		Set(ByVal value As String)
			' The name and QualityTarget are stored separately, and setting one does not
			' update the other.
			Me._qualityTargetName = value
		End Set
	End Property
	Private _qualityTargetData As Entities.QualityTargetData
	''' <summary>
	''' Returns the content of one Quality Target
	''' </summary>
	''' <value>Returns the quality targer data object</value>
	''' <returns>Returns the qualitytargetdata object</returns>
	Public Property QualityTarget() As Entities.QualityTargetData
		Get
			Return Me._qualityTargetData
		End Get
		Set(ByVal value As Entities.QualityTargetData)
			Me._qualityTargetData = value
		End Set
	End Property


	Private _piceHeight As String
	''' <summary>
	''' Setting the height for the current cut step [mm]
	''' </summary>
	''' <value>Height of the cut step [mm]</value>
	''' <returns>Height of the cut step [mm]</returns>
	''' <remarks>If cut cycle = two- or more step the height defines from where to where this cut gets done</remarks>
	Public Property PieceHeight() As String
		Get
			Return Me._piceHeight
		End Get
		Set(ByVal value As String)
			' The value is stored unchecked. An empty or non-numeric height passes through as
			' it is.
			Me._piceHeight = value
		End Set
	End Property
	Private _tolerance As String
	''' <summary>
	''' Setting the tolerance for the current cut step [mm]
	''' </summary>
	''' <value>Tolerance for this cut step [mm]</value>
	''' <returns>Tolerance for this cut step [mm]</returns>
	''' <remarks>Tolerance indirect influences the speed</remarks>
	Public Property Tolerance() As String
		Get
			Return Me._tolerance
		End Get
		Set(ByVal value As String)
			' The value is stored unchecked, like PieceHeight.
			Me._tolerance = value
		End Set
	End Property

	''' <summary>
	''' -1 lies outside the listed codes and marks a priority not yet chosen. The setter accepts
	''' any integer, so values other than 0 and 1 pass through.
	''' </summary>
	Private _technologyPriority As Integer = -1
	''' <summary>
	''' Setting the Technology priority for the current cut step
	''' <para>Possible values:</para>
	'''	<para>0 = HIGH_QUALITY</para>
	''' <para>1 = HIGH_SPEED</para>
	'''</summary>
	''' <value>Technology priority value</value>
	''' <returns>Technology priority value</returns>
	Public Property TechnologyPriority() As Integer
		Get
			Return Me._technologyPriority
		End Get
		Set(ByVal value As Integer)
			Me._technologyPriority = value
		End Set
	End Property

	Private _taperAngle As String
	''' <summary>
	''' Setting the taper angle for the current cut step
	''' <para>Taper angle is possibly only for upper- or lower taper and 3 cut step cycle</para>
	''' </summary>
	''' <value>Setting the taper angle in [rad] or [°]</value>
	''' <returns>Taper angle in [rad] or [°] for the current cut step</returns>
	''' <remarks>Before setting the value the user have to decide in which format the value of this property should be
	''' eg. "2.45 °" or "1.567 rad"</remarks>
	Public Property TaperAngle() As String
		Get
			Return Me._taperAngle
		End Get
		Set(ByVal value As String)
			' The unit travels in the text, as in "2.45 °", so a reader must read the suffix
			' before converting. No unit is enforced here.
			Me._taperAngle = value
		End Set
	End Property

	''' <summary>
	''' -1 marks no choice yet. Values outside 0 to 2 are not rejected.
	''' </summary>
	Private _variocut As Integer = -1
	''' <summary>
	''' Setting the variocut value for the current cut
	''' <para>Possible values:</para>
	''' <para>0 = No Variocut</para>
	''' <para>1 = Variocut verkleinern</para>
	''' <para>2 = Variocut vergrößern</para>
	''' </summary>
	''' <value>The value for the variocut</value>
	''' <returns>Return the variocut value of this cut step</returns>
	Public Property Variocut() As Integer
		Get
			Return Me._variocut
		End Get
		Set(ByVal value As Integer)
			Me._variocut = value
		End Set
	End Property

	''' <summary>
	''' -1 marks no choice yet. Values outside 0 to 2 are not rejected.
	''' </summary>
	Private _sandBlast As Integer = -1
	''' <summary>
	''' Setting the sandblast value of the current cut step
	''' <para>Possible values:</para>
	''' <para>0 = No Sandblasting</para>
	''' <para>1 = Sandblasting hardly</para>
	''' <para>2 = Sandblasting medium</para>
	''' </summary>
	''' <value>Value for the variable sandblast</value>
	''' <returns>Value of the sandblast for the current cut step</returns>
	Public Property Sandblast() As Integer
		Get
			Return Me._sandBlast
		End Get
		Set(ByVal value As Integer)
			Me._sandBlast = value
		End Set
	End Property

	''' <summary>
	''' -1 marks no choice yet. Values outside 0 and 1 are not rejected.
	''' </summary>
	Private _nozzlePosition As Integer = -1
	''' <summary>
	''' Setting the nozzle position for the current cut step
	''' <para>Possible values:</para>
	''' <para>0 = Nozzle position roof</para>
	''' <para>1 = Nozzle position keep angle</para>
	''' </summary>
	''' <value>Value for the variable nozzle position</value>
	''' <returns>Value for the variable nozzle position</returns>
	Public Property NozzlePosition() As Integer
		Get
			Return Me._nozzlePosition
		End Get
		Set(ByVal value As Integer)
			Me._nozzlePosition = value
		End Set
	End Property

	''' <summary>
	''' Starts as Nothing. The setter does not restrict the value to the listed names. The same
	''' holds for OptionElement and Strategy.
	''' </summary>
	Private _sandBlastElement As String
	''' <summary>
	''' Setting the variable for sandblast element for the current cut step
	''' <para>Possible values:</para>
	''' <para>VISION_SANDBLAST_CHAIN = Sandblast chain</para>
	''' <para>VISION_SANDBLAST_EDGE = Sandblast edge</para>
	''' </summary>
	''' <value>Sandblast element value</value>
	''' <returns>Sandblast element value</returns>
	Public Property SandblastElement() As String
		Get
			Return Me._sandBlastElement
		End Get
		Set(ByVal value As String)
			Me._sandBlastElement = value
		End Set
	End Property

	Private _optionElement As String
	''' <summary>
	''' Setting the sandblast option element for the current cut step
	''' <para>Possible values:</para>
	''' <para>VISION_SAND_MAX_DEPTH_TOL </para>
	''' <para>VISION_SAND_MAX_DEPTH</para>
	''' </summary>
	''' <value>String for the option element value</value>
	''' <returns>Returns the OptionElement value</returns>
	Public Property OptionElement() As String
		Get
			Return Me._optionElement
		End Get
		Set(ByVal value As String)
			Me._optionElement = value
		End Set
	End Property

	Private _strategy As String
	''' <summary>
	''' Setting the sandblast strategy for the current cut step
	''' <para>Possible values:</para>
	''' <para>VISION_SAND_CONTINUOUS_CUT_STRATEGY</para>
	''' <para>VISION_SAND_EXTENDED_CUT_STRATEGY</para>
	''' </summary>
	''' <value> String value for the strategy variable</value>
	''' <returns>Return the value of the strategy</returns>
	Public Property Strategy() As String
		Get
			Return Me._strategy
		End Get
		Set(ByVal value As String)
			Me._strategy = value
		End Set
	End Property

	''' <summary>
	''' -1 marks no choice yet. Values outside 0 to 2 are not rejected.
	''' </summary>
	Private _formTolerance As Integer = -1
	''' <summary>
	''' Setting the formtolerance value for the current cut step
	''' <para>Possible values:</para>
	''' <para>0 = Minimum Divergence</para>
	''' <para>1 = No jump in section</para>
	''' <para>2 = Maximum Divergence</para>
	''' </summary>
	''' <value>Formtolerance value to be set</value>
	''' <returns>Return the Formtolerance value</returns>
	Public Property FormTolerance() As Integer
		Get
			Return Me._formTolerance
		End Get
		Set(ByVal value As Integer)
			Me._formTolerance = value
		End Set
	End Property

End Class
