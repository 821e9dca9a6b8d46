Imports Microsoft.VisualBasic
Imports System
Imports System.Reflection
Imports System.Windows.Forms
Imports BRIVORIO.SmartToolBar.IxriRia

Namespace IxriRia
''' <summary>
''' Copies an object's public writable properties and public fields to and from one registry key,
''' using member names as value names.
''' </summary>
Friend Class RegistrySettings

    Public Sub New()

    End Sub

#Region "RegistrySettings Class Variables"

    ' The root node of the registry where the information will be saved.
    Public Enum RootNode As Integer
        ' Standard Registry Hives
        LocalMachine = 1
        CurrentUser = 2
        CurrentConfig = 3
        ClassesRoot = 4
    End Enum

    ' Member variable for RegistryRootNode property.
    Private m_RegistryRootNode As RootNode

    ' Member variable for the RegistryKey property.
    Private m_RegistryKey As String

#End Region

#Region "RegistrySettings Class Saving Functions"

    Public Sub Save(ByVal rn As RootNode, _
               ByVal regKey As String, _
               ByVal obj As Object)
        ' obj is usually the object Me

        Dim objType As Type = obj.GetType()

        ' Set the properties for the registry root and key.
        m_RegistryRootNode = rn
        ' Root and key are kept in members for SaveValue and GetValue, so each Save or Load call
        ' must set them before any value is touched.
        m_RegistryKey = regKey

        ' Obtain the properties of this system.
        Dim pis() As System.Reflection.PropertyInfo = objType.GetProperties()

        ' Properties are handled first, then fields. Read-only properties are skipped.
        For Each pi As System.Reflection.PropertyInfo In pis

            ' If the property can be written to...
            If pi.CanWrite Then

                ' Save has no Try, so one failing value stops the rest from being saved.
                SaveValue(pi.Name, pi.GetValue(obj, Nothing))

            End If
        Next

        ' Obtain the fields of this system.
        Dim fis() As FieldInfo = objType.GetFields()

        For Each fi As FieldInfo In fis
            If fi.IsPublic Then
                SaveValue(fi.Name, fi.GetValue(obj))
            End If
        Next

    End Sub

    Private Sub SaveValue(ByVal Name As String, _
                          ByVal Value As Object)

        Dim reg As cRegistry = New cRegistry

        ' CType converts by number, so RootNode and cRegistry.RootNode must keep the same values.
        reg.SetRegValue(CType(m_RegistryRootNode, cRegistry.RootNode), _
                        m_RegistryKey, _
                        Name, Value)
        reg = Nothing

    End Sub

    ''' <summary>
    ''' The current value goes in as the fallback. Load assigns only when this returns something
    ''' other than Nothing.
    ''' </summary>
    Private Function GetValue(ByVal Name As String, _
                              ByVal Value As Object) As Object

        Dim reg As cRegistry = New cRegistry

        Return reg.GetRegValue(CType(m_RegistryRootNode, cRegistry.RootNode), _
                               m_RegistryKey, _
                               Name, Value)
    End Function

#End Region

#Region "RegistrySettings Class Loading Functions"
    ''' <summary>
    ''' Each member loads inside its own Try, so a bad value shows a message and the remaining
    ''' members still load.
    ''' </summary>
    Public Sub Load(ByRef rn As RootNode, _
               ByRef regKey As String, _
               ByRef obj As Object)
        ' obj is usually the object Me

        Dim objType As Type = obj.GetType()

        ' Set the properties for the registry root and key.
        m_RegistryRootNode = rn
        m_RegistryKey = regKey

        ' Obtain the properties of this system.
        Dim pis() As System.Reflection.PropertyInfo = objType.GetProperties()

        For Each pi As System.Reflection.PropertyInfo In pis
            Try

                ' If the property can be written to...
                If pi.CanWrite Then

                    Dim oldprop As Object = pi.GetValue(obj, Nothing)
                    Dim newprop As Object = GetValue(pi.Name, oldprop)

                    ' If the value actually exists in the registry, set it to the object
                    If Not (newprop Is Nothing) Then
                        ' A stored value whose type doesn't match the property throws here and is
                        ' reported by the Catch.
                        pi.SetValue(obj, newprop, Nothing)
                    End If
                End If

            Catch ex As Exception
                ' If can not load setting, recover gracefully.
                MessageBox.Show("Cannot load settings " & pi.Name, System.Windows.Forms.Application.ProductName, _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Next

        ' Obtain the fields of this system.
        Dim fis() As FieldInfo = objType.GetFields()

        For Each fi As FieldInfo In fis

            Try
                If fi.IsPublic Then
                    Dim fiValue As Object = fi.GetValue(obj)
                    Dim newField As Object = GetValue(fi.Name, fiValue)
                    ' If the value actually exists in the registry, set it to the object
                    If Not (newField Is Nothing) Then
                        ' The same type rule applies to fields. A mismatch is reported by name and
                        ' the field keeps its current value.
                        fi.SetValue(obj, newField)
                        newField = Nothing
                    End If
                    fiValue = Nothing
                End If
                fi = Nothing
            Catch ex As Exception
                ' If can not load setting, recover gracefully.
                MessageBox.Show("Cannot load settings " & fi.Name, System.Windows.Forms.Application.ProductName, _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        Next

    End Sub
#End Region

End Class
End Namespace
