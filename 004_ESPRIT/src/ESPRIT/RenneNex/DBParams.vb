' Carries one technology setup between COM callers and the rest of the program: file paths,
' machine name, unit, part height, and three per-cut arrays for sequence number, feedrate and
' offset. The class exposes no class interface, so COM clients reach it only through IDBParams.
' NumberOfCuts controls the array sizes: setting it allocates all three arrays, and the indexed
' properties then read and write slots within that count.
Namespace ESPRIT.RenneNex
  <Runtime.InteropServices.ProgId("RenneNex.DBParams"), _
    Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.None), _
    Runtime.InteropServices.Guid("AC30910E-CB80-4bdd-9A73-DFA063F710A5")> _
  Public Class DBParams
    Implements IDBParams

    Private mFileLocation As String
    Private mFileName As String
    Private mSequenceFile As String

    Private mPartHeight As Double

    Private mMachineName As String
    Private mUnit As String

    ''' <summary>
    ''' Starts at 0 and the arrays start as Nothing, so every indexed getter returns 0 until
    ''' NumberOfCuts is set to a positive value.
    ''' </summary>
    Private mNumberOfCuts As Integer = 0

    ''' <summary>
    ''' These public arrays can be read or replaced directly, bypassing the size kept in
    ''' mNumberOfCuts.
    ''' </summary>
    Public mSequenceNumber() As Double
    Public mFeedrate() As Double
    Public mOffset() As Double

    Public Property FileLocation() As String Implements IDBParams.FileLocation
      Get
        Return mFileLocation
      End Get
      Set(ByVal value As String)
        mFileLocation = value
      End Set
    End Property

    Public Property TechFileName() As String Implements IDBParams.TechFileName
      Get
        Return mFileName
      End Get
      Set(ByVal value As String)
        mFileName = value
      End Set
    End Property

    Public Property PartHeight() As Double Implements IDBParams.PartHeight
      Get
        Return mPartHeight
      End Get
      Set(ByVal value As Double)
        mPartHeight = value
      End Set
    End Property

    Public Property SequenceFileName() As String Implements IDBParams.SequenceFileName
      Get
        Return mSequenceFile
      End Get
      Set(ByVal value As String)
        mSequenceFile = value
      End Set
    End Property

    Public Property MachineName() As String Implements IDBParams.MachineName
      Get
        Return mMachineName
      End Get
      Set(ByVal value As String)
        mMachineName = value
      End Set
    End Property

    Public Property Unit() As String Implements IDBParams.Unit
      Get
        Return mUnit
      End Get
      Set(ByVal value As String)
        mUnit = value
      End Set
    End Property

    Public Property NumberOfCuts() As Integer Implements IDBParams.NumberOfCuts
      Get
        Return mNumberOfCuts
      End Get
      Set(ByVal value As Integer)
        If value > 0 Then
          ' ReDim without Preserve discards earlier values: setting 3 gives indices 0 to 2, all
          ' reset to 0, even if the count was already 3.
          ReDim mSequenceNumber(value - 1), mFeedrate(value - 1), mOffset(value - 1)
        End If
        ' A count of 0 or less keeps the old arrays but makes every getter return 0, since no
        ' index is below the count, while setters still write into the old arrays.
        mNumberOfCuts = value
      End Set
    End Property

    Public Property Feedrate(ByVal iIndex As Integer) As <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.R8)> Double Implements IDBParams.Feedrate
      Get
        If iIndex >= 0 AndAlso iIndex < NumberOfCuts AndAlso _
           Not mFeedrate Is Nothing Then
          Return CDbl(mFeedrate(iIndex))
        End If

        Return 0
      End Get

      Set(ByVal value As Double)
        ' Writes are bounded by the array length rather than by NumberOfCuts, and an index past
        ' the array end is silently ignored.
        If Not mFeedrate Is Nothing AndAlso _
           mFeedrate.Length > iIndex Then
          mFeedrate(iIndex) = value
        End If
      End Set
    End Property

    Public Property Offset(ByVal iIndex As Integer) As <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.R8)> Double Implements IDBParams.Offset
      Get
        If iIndex >= 0 AndAlso iIndex < NumberOfCuts AndAlso _
           Not mOffset Is Nothing Then
          Return CDbl(mOffset(iIndex))
        End If

        Return 0
      End Get

      Set(ByVal value As Double)
        If Not mOffset Is Nothing AndAlso _
           mOffset.Length > iIndex Then
          mOffset(iIndex) = value
        End If
      End Set
    End Property

    ''' <summary>
    ''' Unlike Feedrate and Offset, this property implements no IDBParams member, so COM callers
    ''' cannot reach it.
    ''' </summary>
    Public Property SequenceNumber(ByVal iIndex As Integer) As <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.R8)> Double
      Get
        If iIndex >= 0 AndAlso iIndex < NumberOfCuts AndAlso _
           Not mSequenceNumber Is Nothing Then
          Return CDbl(mSequenceNumber(iIndex))
        End If


        Return 0
      End Get

      Set(ByVal value As Double)
        If Not mSequenceNumber Is Nothing AndAlso _
           mSequenceNumber.Length > iIndex Then
          mSequenceNumber(iIndex) = value
        End If
      End Set
    End Property

  End Class
End Namespace
