Namespace Data

    ''' <summary>
    ''' One setting of a sequence read for a part height: its order and number, the technology and
    ''' wire, and the offset, power and speed the library gives for that height.
    ''' </summary>
    Public Class CutSetting
        ''' <summary>
        ''' Holds one cut the library gives for a part height; SettingsReader.UpdateCuts turns each
        ''' one into a LorvalorOrangeCutData, with Techno as the cut name, Order as the cut number
        ''' and Number as the setting.
        ''' </summary>
        Dim mOrder As Integer
        Dim mNumber As Integer
        Dim mTechno As String
        Dim mWire As WireData
        Dim mOffsetO As Double
        Dim mOffsetGradient As String
        Dim mPm As Double
        Dim mSpeed As Double

        ''' <summary>
        ''' Order also pairs this cut with the sequence's CutSettingData of the same Order whose
        ''' height range holds the part height; when none matches, the range shows as 0 to 0.
        ''' </summary>
        Public Property Order As Integer
            Get
                Return mOrder
            End Get
            Set(value As Integer)
                mOrder = value
            End Set
        End Property

        Public Property Number As Integer
            Get
                Return mNumber
            End Get
            Set(value As Integer)
                mNumber = value
            End Set
        End Property

        Public Property Techno As String
            Get
                Return mTechno
            End Get
            Set(value As String)
                mTechno = value
            End Set
        End Property

        Public Property Wire As WireData
            Get
                Return mWire
            End Get
            Set(value As WireData)
                mWire = value
            End Set
        End Property

        ''' <summary>
        ''' Taken as millimetres; for inch pages UpdateCuts divides by 25.4, so 0.254 becomes 0.01.
        ''' </summary>
        Public Property OffsetO As Double
            Get
                Return mOffsetO
            End Get
            Set(value As Double)
                mOffsetO = value
            End Set
        End Property

        Public Property OffsetGradient As String
            Get
                Return mOffsetGradient
            End Get
            Set(value As String)
                mOffsetGradient = value
            End Set
        End Property

        ''' <summary>
        ''' UpdateCuts passes this through CInt, which rounds halves to even, so 12.5 becomes 12.
        ''' </summary>
        Public Property Pm As Double
            Get
                Return mPm
            End Get
            Set(value As Double)
                mPm = value
            End Set
        End Property

        ''' <summary>
        ''' Scaled to the unit of the pages in the same way as OffsetO.
        ''' </summary>
        Public Property Speed As Double
            Get
                Return mSpeed
            End Get
            Set(value As Double)
                mSpeed = value
            End Set
        End Property
    End Class

End Namespace
