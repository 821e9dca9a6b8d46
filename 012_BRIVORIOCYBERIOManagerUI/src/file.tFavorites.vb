' Keeps the user's favorite selections, each a unique name plus standard, material class, material
' condition, operation and cutter material ids, in a DataTable. OpenUserFile loads the table from
' an XML file and SaveUserFile writes the whole table back to it. Both take the path from
' SaveFileName, which gives each Windows user a separate file under the roaming application data
' folder. Favorite names stay unique through the primary key, and AddNewRow reports a clash to the
' user instead of throwing.
Option Strict On
Option Explicit On 

Imports System
Imports Microsoft.VisualBasic
Imports System.Data
Imports System.IO
Imports System.Xml
Imports System.IO.IsolatedStorage
Imports System.Environment
Friend Class tblFavorites
    Inherits DataTable

    Friend Sub New()
        MyBase.New()

        Me.TableName = "Favorites"

        With Me.Columns
            .Add("Name", GetType(String))
            .Add("StandardId", GetType(System.Guid))
            .Add("MaterialClassId", GetType(System.Guid))
            .Add("MaterialConditionId", GetType(System.Guid))
            .Add("OperationId", GetType(System.Guid))
            .Add("CutterMaterialId", GetType(System.Guid))
        End With

        ' prim index eindeutig
        Dim pk(0) As DataColumn
        ' Making Name the primary key means a second row with an existing name is rejected when it
        ' is added to Rows.
        pk(0) = Me.Columns("Name")

        Me.PrimaryKey = pk

    End Sub

    Friend Sub AddNewRow(ByVal Name As String, ByVal StandardId As System.Guid, ByVal MaterialClassId As System.Guid, ByVal MaterialConditionId As System.Guid, ByVal OperationId As System.Guid, ByVal CutterMaterialId As System.Guid)
        Dim NewRow As DataRow = Me.NewRow

        NewRow.Item("Name") = Name
        NewRow.Item("StandardId") = StandardId
        NewRow.Item("MaterialClassId") = MaterialClassId
        NewRow.Item("MaterialConditionId") = MaterialConditionId
        NewRow.Item("OperationId") = OperationId
        NewRow.Item("CutterMaterialId") = CutterMaterialId

        Try
            ' If the add fails, here most likely because of a duplicate name, the row is
            ' discarded, the error message is shown and no exception reaches the caller.
            Me.Rows.Add(NewRow)
        Catch ex As Exception
            MessageBox.Show("A favorite named " & Name & " allready exists!", UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Friend Sub OpenUserFile()

        Dim strFileName As String = Me.SaveFileName

        If IO.File.Exists(strFileName) Then
            Try

                ' A file that fails to load is deleted so that the next save starts from a fresh
                ' file; errors from the delete are ignored.
                Me.ReadXml(strFileName)

            Catch ex As Exception

                Try
                    System.IO.File.Delete(strFileName)
                Catch ex2 As Exception
                    ' do nothing
                End Try

            End Try
        End If
    End Sub


    Friend Sub SaveUserFile()


        Dim strFileName As String = Me.SaveFileName

        ' Errors from creating the folder are ignored; if the folder is still missing, the
        ' WriteXml call below raises instead.
        Try
            ' die Verzeichnisse erstellen
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(strFileName))
        Catch ex As Exception
            ' do nothing
        End Try


        ' Unlike the load, the write is not guarded, so any failure to write the file reaches the
        ' caller.
        Me.WriteXml(strFileName)

    End Sub

    Private ReadOnly Property SaveFileName() As String
        Get
            Dim str As String

            ' Application.UserAppDataPath ... windows profile abhängig

            str = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
            str &= "\CallaNia\ESPRIT.CYBERIOManagerUI"
            ' Prefixing the file name with the Windows user name gives each account its own
            ' favorites file in the shared folder.
            str &= "\" & System.Environment.UserName & "_Favorites.xml"

            Return str


        End Get
    End Property

End Class
