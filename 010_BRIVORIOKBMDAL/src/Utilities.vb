Imports System
Imports System.IO
Imports System.Reflection
Imports System.Drawing

Friend Class Utilities

#Region " Resource Utilities "

    ''' <summary>
    ''' The ResourceUtilities class provides some
    '''   useful functions that make it easy to select
    '''   and load resources embedded in assemblies as
    '''   streams.
    ''' </summary>
    Friend Class ResourceUtilities
        ''' <summary>
        ''' Attempts to extract an icon given a resource file name.
        ''' </summary>
        ''' <returns>An icon from the resource if successful, or null otherwise.</returns>
        ''' <remarks></remarks>
        Friend Shared Function ExtractResourceIcon(ByVal ResourceFileName As String) As Icon
            Dim RetVal As Icon = Nothing
            Try
                ' Any failure gives Nothing, including a missing resource, because the Icon
                ' constructor then gets a Nothing stream.
                Using IconStream As Stream = Utilities.ResourceUtilities.ExtractResourceStream(ResourceFileName)
                    RetVal = New Icon(IconStream)
                End Using
            Catch ex As Exception
            End Try
            Return RetVal

        End Function

        ''' <summary>
        ''' Attempts to extract a stream given a resource file name.
        ''' </summary>
        ''' <returns>A stream to the resource if successful, or null otherwise.</returns>
        ''' <remarks></remarks>
        Friend Shared Function ExtractResourceStream(ByVal ResourceFileName As String) As Stream
            ' We will use the Assembly class to get at the embedded resource

            ' Get the test name (all resources will be off the core namespace
            Dim strName As String = Assembly.GetExecutingAssembly.GetName.Name.ToString

            ' Attempt to extract the embedded resource from the assembly
            Dim RetVal As Stream
            Try
                ' Resource names are the assembly name, a dot, then the file name: assembly
                ' Foo with "Tool.ico" gives "Foo.Tool.ico". A missing resource returns Nothing
                ' without throwing. The caller owns the returned stream and must dispose it.
                RetVal = Assembly.GetExecutingAssembly.GetManifestResourceStream(strName & "." & ResourceFileName)
            Catch ex As Exception
                ' If the resource could not be located, null is returned
                Return Nothing
            End Try

            ' Return the stream to the embedded resource
            Return RetVal
        End Function
    End Class

#End Region


    ''' <summary>
    ''' A static class to allow code profiling
    ''' </summary>
    ''' <remarks></remarks>
    Friend Class Profiler
        Friend Shared ProfileStartTime As TimeSpan
        Friend Shared Sub StartProfile()
            ' Records only the time of day, so a span across midnight is not measured by this
            ' value alone.
            ProfileStartTime = Date.Now.TimeOfDay
        End Sub

        Friend Shared Sub EndProfile(ByVal Message As String)
        End Sub
    End Class
End Class
