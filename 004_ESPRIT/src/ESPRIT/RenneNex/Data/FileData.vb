' Holds one set of cutting settings, including per-cut power, feedrate and offset arrays, and
' compares two such sets by value. The constructor clears the scalar fields but assigns no arrays,
' so Equals compares by value only once all three arrays are filled on both sides.
Namespace ESPRIT.RenneNex.Data
    Public Class FileData
        'defining variable for Medium files
        Public unit As String
        Public machineName As String
        Public TechFileName As String
        Public partHeight As Double
        Public numberOfCuts As Integer 'number of cuts
        Public power() As Double
        Public feedrate() As Double
        Public offset() As Double
        Public SequenceFileName As String
        Public fileLocation As String
        Public isExternalFile As Boolean


        Public Sub New()
            unit = ""
            machineName = ""
            TechFileName = ""
            partHeight = 0
            numberOfCuts = 0
            SequenceFileName = ""
            fileLocation = ""
            isExternalFile = False
        End Sub


        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            Try
                Dim fileData As FileData = CType(obj, FileData)

                ' unit, fileLocation and isExternalFile are not compared. Arrays must match
                ' element by element in the same order, so power {1, 2} and {2, 1} are unequal.
                If fileData.machineName = Me.machineName AndAlso _
                    fileData.TechFileName = Me.TechFileName AndAlso _
                    fileData.partHeight = Me.partHeight AndAlso _
                    fileData.numberOfCuts = Me.numberOfCuts AndAlso _
                    fileData.power.SequenceEqual(Me.power) AndAlso _
                    fileData.feedrate.SequenceEqual(Me.feedrate) AndAlso _
                    fileData.offset.SequenceEqual(Me.offset) AndAlso _
                    fileData.SequenceFileName = Me.SequenceFileName Then
                    Return True
                Else
                    Return False
                End If

            Catch ex As Exception
                ' Reached when obj is Nothing or not a FileData, or when either side has a Nothing
                ' array. Then only the same instance counts as equal.
                Return MyBase.Equals(obj)
            End Try
        End Function
    End Class
End Namespace
