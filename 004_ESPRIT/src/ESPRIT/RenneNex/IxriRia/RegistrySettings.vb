' Copy of 061's IxriRia.RegistrySettings (that part does not build yet), in this part's IxriRia namespace.
Imports System
Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms

Namespace ESPRIT.RenneNex.IxriRia
''' <summary>
''' Copies an object's writable public properties and public fields to and from registry values
''' named after each member, under the root node and key given to Save or Load.
''' </summary>
Friend Class RegistrySettings

#Region "Enumerations"
    ''' <summary>
    ''' registry read/write root node enumeration
    ''' </summary>
    Public Enum RootNode As Integer
        ''' <summary>
        ''' SaveValue and GetValue convert these to cRegistry.RootNode by number, so each value must
        ''' equal its counterpart there.
        ''' </summary>
        LocalMachine = 1
        CurrentUser = 2
        CurrentConfig = 3
        ClassesRoot = 4
    End Enum
#End Region

#Region "Private functions"
    ''' <summary>
    ''' save a property of the class
    ''' </summary>
    Private Sub SaveValue(ByVal Name As String, ByVal Value As Object)
        Dim rg As New cRegistry
        With rg
            ' The root and key come from the fields that Save or Load set before looping over the
            ' members.
            .SetRegValue(CType(m_RegistryRootNode, cRegistry.RootNode), m_RegistryKey, Name, Value)
        End With
        rg = Nothing
    End Sub
    ''' <summary>
    ''' get a value from the registry
    ''' </summary>
    Private Function GetValue(ByVal Name As String, ByVal Value As Object) As Object
        Dim rg As New cRegistry
        With rg
            ' Load passes the member's current value here as the default for GetRegValue.
            Return .GetRegValue(CType(m_RegistryRootNode, cRegistry.RootNode), m_RegistryKey, Name, Value)
        End With
    End Function
#End Region

#Region "Member variables"
    Private m_RegistryRootNode As RootNode
    Private m_RegistryKey As String
#End Region

#Region "Public functions"
    ''' <summary>
    ''' save the object properties to the registry
    ''' </summary>
    Public Sub Save(ByVal rn As RootNode, ByVal regKey As String, ByVal obj As Object)
        Dim ty As System.Type = obj.GetType()
        ' Kept in fields so the per-member SaveValue and GetValue calls share them without passing
        ' them on.
        m_RegistryRootNode = rn
        m_RegistryKey = regKey

        Dim i As PropertyInfo

        For Each i In ty.GetProperties()
            ' Read-only properties are skipped, since Load could not set them back.
            If i.CanWrite Then
                SaveValue(i.Name, i.GetValue(obj, Nothing))
            End If
        Next

        Dim F As FieldInfo
        For Each F In ty.GetFields()
            If F.IsPublic Then
                SaveValue(F.Name, F.GetValue(obj))
            End If
        Next

    End Sub
    ''' <summary>
    ''' load the object properties from the registry
    ''' </summary>
    Public Sub Load(ByRef rn As RootNode, ByRef regKey As String, ByRef obj As Object)
        Dim ty As System.Type = obj.GetType()
        m_RegistryRootNode = rn
        m_RegistryKey = regKey

        Dim value As Object
        Dim currvalue As Object

        Dim i As PropertyInfo

        For Each i In ty.GetProperties()
            ' Each member is loaded in its own Try, so a failing one shows a message and the loop
            ' moves on to the next.
            Try
                If i.CanWrite Then
                    currvalue = i.GetValue(obj, Nothing)
                    value = GetValue(i.Name, currvalue)
                    ' A Nothing result leaves the property at its current value; anything else is
                    ' assigned as returned, so its type must suit the property or SetValue throws
                    ' into the Catch.
                    If Not value Is Nothing Then
                        i.SetValue(obj, value, Nothing)
                    End If
                End If
            Catch ex As Exception
                MessageBox.Show("Cannot load settings " & i.Name, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try


        Next

        Dim F As FieldInfo
        For Each F In ty.GetFields()

            Try
                ' Fields follow the same rules as properties: the current value is the default,
                ' and Nothing leaves the field unchanged.
                If F.IsPublic Then
                    currvalue = F.GetValue(obj)
                    value = GetValue(F.Name, currvalue)
                    If Not value Is Nothing Then
                        F.SetValue(obj, value)
                        value = Nothing
                    End If
                    currvalue = Nothing
                End If
                F = Nothing
            Catch ex As Exception
                MessageBox.Show("Cannot load settings " & F.Name, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try


        Next

    End Sub
#End Region

End Class
End Namespace
