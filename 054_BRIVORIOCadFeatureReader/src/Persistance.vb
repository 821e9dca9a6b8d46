Imports System.IO
Imports System.Reflection
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary


Public Class Persistance
    ''' <summary>
    ''' Reads a project from a binary data file. A Nothing name or a missing file raises
    ''' FileNotFoundException; every other failure reaches the caller as a general Exception
    ''' with only a message.
    ''' </summary>
    Public Shared Function OpenCadProject(ByVal FileName As String) As CadProject
        If FileName Is Nothing Or Not File.Exists(FileName) Then
            Throw New System.IO.FileNotFoundException()
        End If

        Dim Stream As FileStream
        Try
            ' Whatever stops the file from opening, the caller sees only this message.
            Stream = New FileStream(FileName, FileMode.Open)
        Catch ex As Exception
            Throw New Exception("Error creating file stream!")
        End Try

        Dim retValue As Object = Nothing

        'Binärformatierer starten
        Dim BinaryFormatter As New BinaryFormatter()
        ' Limits which types the data may create; see CadProjectBinder.
        BinaryFormatter.Binder = New CadProjectBinder()
        'deserialisierung starten
        Try
            retValue = BinaryFormatter.Deserialize(Stream)
            Stream.Close()
            Stream.Dispose()
        Catch ex As Exception
            Stream.Close()
            Stream.Dispose()
            ' The cause is kept only as text in the message, not as an inner exception.
            Throw New Exception("Error deserializing data! Reason:" + ex.Message())
        End Try

        If retValue IsNot Nothing Then
            ' A root object of another type from this assembly passes the binder and fails
            ' here with InvalidCastException.
            Return CType(retValue, CadProject)
        Else
            Throw New Exception("Invalid data file")
        End If
    End Function


    ''' <summary>
    ''' Writes the whole object graph, including the Parent back-references, in binary form.
    ''' </summary>
    Public Shared Sub SaveCadProject(ByVal cp As CadProject, ByVal Filename As String)

        Dim Stream As FileStream = Nothing
        Dim tempName As String = Filename & ".tmp"

        'Save the serialized data into a new temporary file; it replaces the old file only when complete...
        If File.Exists(tempName) Then
            Try
                ' A leftover temporary file from an earlier save is removed; the project file stays.
                File.Delete(tempName)
            Catch ex As Exception
                Throw ex
            End Try
        End If

        Try
            ' CreateNew fails if the temporary file exists, which the delete above rules out unless the
            ' file reappears in between.
            Stream = New FileStream(tempName, FileMode.CreateNew)
        Catch ex As Exception
            Throw New Exception("Error creating file stream!")
        End Try

        Dim BinaryFormatter As BinaryFormatter = New BinaryFormatter

        Try
            BinaryFormatter.Serialize(Stream, cp)
            Stream.Close()
            Stream.Dispose()
            If File.Exists(Filename) Then
                File.Replace(tempName, Filename, Nothing)
            Else
                File.Move(tempName, Filename)
            End If
        Catch ex As Exception
            Stream.Close()
            Stream.Dispose()
            Throw ex
        End Try
    End Sub

    ' Only the project's own data types may be read from a data file
    Private NotInheritable Class CadProjectBinder
        Inherits SerializationBinder

        ''' <summary>
        ''' Accepts only non-generic types defined in this assembly, plus ArrayList; any other
        ''' type stops deserializing.
        ''' </summary>
        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            Dim ownAssembly As Assembly = GetType(CadProject).Assembly
            If New AssemblyName(assemblyName).Name = ownAssembly.GetName().Name Then
                Dim found As Type = ownAssembly.GetType(typeName, False)
                If found IsNot Nothing AndAlso found.Assembly Is ownAssembly AndAlso Not found.IsGenericType Then
                    Return found
                End If
            ElseIf typeName = GetType(ArrayList).FullName Then
                Return GetType(ArrayList)
            End If
            Throw New SerializationException("Unexpected type in data file: " & typeName)
        End Function
    End Class
End Class
