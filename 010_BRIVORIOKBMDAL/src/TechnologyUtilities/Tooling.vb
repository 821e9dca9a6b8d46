Imports System
Imports System.Runtime.InteropServices

Imports ValvaFen
Imports EspritConstants
Imports EspritProperties

Namespace TechnologyUtilities

    Public Class Tooling
        ''' <summary>
        ''' Looked up by enumeration value, not by name, in ToolListHidden.
        ''' </summary>
        Const cyberioToolListVisible As espReservedCustomPropertyType = CType(61, espReservedCustomPropertyType)

        ''' <summary>
        ''' Tests to see if espTechnologyType represents a tool.
        ''' </summary>
        ''' <param name="EspTechType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsTool(ByVal EspTechType As Integer) As Boolean
            ' Delegates to the ESPRIT TechnologyUtility, creating a new instance on every call.
            Dim TechUtility As New TechnologyUtility
            IsTool = TechUtility.IsTool(CType(EspTechType, espTechnologyType))
            TechUtility = Nothing
        End Function

        ''' <summary>
        ''' Tests to see if espTechnologyType represents a mill tool.
        ''' </summary>
        ''' <param name="EspTechType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsMillTool(ByVal EspTechType As Integer) As Boolean
            ' Case 500 has an empty body, so 500 leaves the Select and the function returns its
            ' default, False. The mill and lathe value lists share no value.
            Select Case EspTechType
                Case 500
                Case 264, 162, 163, 159, 266, 267, 101, 268, _
                    156, 155, 164, 161, 160, 265, 269, 393
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Tests to see if espTechnologyType represents a lathe tool.
        ''' </summary>
        ''' <param name="EspTechType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsLatheTool(ByVal EspTechType As Integer) As Boolean
            Select Case EspTechType
                Case 166, 167, 158, 239, 157, 261, 282, _
                    281, 280, 138, 139, 260, 137
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Removes the CYBERIO database id from the ESPRIT tool
        ''' </summary>
        ''' <param name="Tech"></param>
        ''' <remarks></remarks>
        Public Shared Sub RemoveToolDatabaseId(ByRef Tech As Technology)
            ' Errors are swallowed, so removing an absent id, or removing twice, does nothing.
            Dim CustomProps As CustomProperties = Tech.CustomProperties
            Try
                CustomProps.Remove("CYBERIO_ToolGuid")
            Catch ex As Exception
            End Try

            CustomProps = Nothing

        End Sub

        ''' <summary>
        ''' Sets a Guid representing the tools CYBERIO database primary key.
        ''' </summary>
        ''' <param name="Id"></param>
        ''' <param name="Tech"></param>
        ''' <remarks></remarks>
        Public Shared Sub SetToolDatabaseId(ByVal Id As Guid, ByRef Tech As Technology)
            ' Guid.Empty is ignored, and any id already stored stays unchanged.
            If Id.Equals(Guid.Empty) Then
                'cannot register empty guid
                Exit Sub
            End If

            Dim CustomProps As CustomProperties = Tech.CustomProperties
            Dim CustProp As CustomProperty = Nothing
            ' A failed lookup counts as absent, and the property is then added rather than
            ' updated.
            Try
                CustProp = CustomProps.Item("CYBERIO_ToolGuid")
            Catch ex As Exception
            End Try

            If Not CustProp Is Nothing Then
                ' Stored in braced form, 38 characters: "{", the 36-character Guid text, "}".
                ' GetToolDatabaseId reads this form.
                CustProp.Value = "{" & Id.ToString() & "}"
                CustProp = Nothing
            Else
                CustomProps.Add("CYBERIO_ToolGuid", "CYBERIO_ToolGuid", espPropertyType.espString, "{" & Id.ToString() & "}")
            End If
            CustomProps = Nothing
        End Sub

        ''' <summary>
        ''' Gets the tool CYBERIO database id
        ''' </summary>
        ''' <param name="Tech"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetToolDatabaseId(ByRef Tech As Technology) As Guid
            ' A missing property gives Guid.Empty. A non-empty value that is not a Guid throws
            ' FormatException, because the parse is outside the Try.
            Dim CustomProps As CustomProperties = Tech.CustomProperties
            Dim retVal As Guid = Guid.Empty
            Dim sID As String = String.Empty
            Try
                sID = CStr(CustomProps.Item("CYBERIO_ToolGuid").Value)
            Catch ex As Exception
            End Try

            If sID <> String.Empty Then
                retVal = New Guid(sID)
            End If
            CustomProps = Nothing
            Return retVal
        End Function

        ''' <summary>
        ''' Returns true if the list had been hidden.
        ''' </summary>
        ''' <param name="Tech"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ToolListHidden(ByRef Tech As Technology) As Boolean

            Dim CustomProps As CustomProperties = Tech.CustomProperties
            Dim CustProp As CustomProperty
            Dim retVal As Boolean = False


            ' True whenever the property exists, whatever its value.
            CustProp = CustomProps.ItemByEnumeration(cyberioToolListVisible)

            If Not CustProp Is Nothing Then
                retVal = True
                CustProp = Nothing
            End If
            Return retVal

        End Function

    End Class

End Namespace
