Imports System.IO
Imports BRIVORIO.CadFeatureReader
Imports Xunit

' 054: save a CAD feature project to its file and read it back.
Public Class CadFeatureReaderTests

    ''' <summary>
    ''' The test builds a two-level feature tree, one project property and one face, then saves it
    ''' and reads it back, so nesting, properties and faces are all checked in one round trip.
    ''' </summary>
    <Fact>
    Public Sub SavedProjectReadsBackWithItsFeatureTree()
        ' The first top-level feature gets one child feature and one face, and a second top-level
        ' feature follows it; the read-back count of 2 therefore counts top-level features only,
        ' not the nested one.
        Dim project As New CadProject()
        Dim hole As CadFeature = project.CadFeatures.Add("1", "Hole", "Hole 1", "10", "HOLE", 255)
        hole.CadFeatures.Add("2", "Chamfer", "Chamfer", "0.5", "CHAMFER", 0)
        project.CadFeatures.Add("3", "Pocket", "Pocket", "", "POCKET", 0)
        project.CadProperties.Add("Material", "Steel", "S235")
        hole.CadFaces.Add("Bottom", "Hole bottom", "Plane")

        ' A fresh GUID file name keeps runs from sharing a file, and the Finally block deletes the
        ' file even when an assertion fails.
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".cad")
        Try
            Persistance.SaveCadProject(project, file)
            Dim back As CadProject = Persistance.OpenCadProject(file)
            Assert.Equal(2, back.CadFeatures.Count)
            Assert.Equal("Hole 1", back.CadFeatures(0).Caption)
            Assert.Equal("Chamfer", back.CadFeatures(0).CadFeatures(0).Name)
            ' The child's Parent must be the very collection that holds it, not an equal copy, so
            ' reading has to rebuild the back link.
            Assert.Same(back.CadFeatures(0).CadFeatures, back.CadFeatures(0).CadFeatures(0).Parent)
            Dim material As CustomProperty = back.CadProperties("Material")
            ' The first argument to Add is only the lookup key; the ID reads back empty and the
            ' caption and value come from the second and third arguments.
            Assert.Equal({"", "Steel", "S235"}, {material.ID, material.Caption, material.Value})
            Assert.Equal("Plane", back.CadFeatures(0).CadFaces("Bottom").Value)
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub OpeningAMissingOrForeignFileFails()
        ' A path that does not exist must fail with FileNotFoundException rather than yield an
        ' empty project.
        Assert.Throws(Of FileNotFoundException)(Function() Persistance.OpenCadProject(Path.Combine(Path.GetTempPath(), "none.cad")))
        Dim file As String = Path.GetTempFileName()
        Try
            Using s As New FileStream(file, FileMode.Create)
                ' The file is a valid BinaryFormatter stream that holds a Hashtable, not a
                ' project, so the format is well formed but the type is wrong.
                Dim f As New Runtime.Serialization.Formatters.Binary.BinaryFormatter()
                f.Serialize(s, New Hashtable())
            End Using
            ' Assert.Throws matches the exact type, so the error has to be a plain Exception, not
            ' a subclass, with a message that names the unexpected type.
            Dim ex As Exception = Assert.Throws(Of Exception)(Function() Persistance.OpenCadProject(file))
            Assert.Contains("Unexpected type", ex.Message)
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

End Class
