' Wraps registry access so callers can pass a root node and a key path, and the helpers can move
' "software\" paths under wow6432node when the process reports WOW64. It also holds the
' enumerations and item classes for thread and allowance data, and a BindingList that can sort and
' search by a property named as a string. IsX64 checks the process once and caches the answer in
' shared fields, and FixKey reads that cache before it rewrites a path. GetRegValue tries the path
' as given and then the rewritten path. The other key and value helpers use only the rewritten
' path. Every registry helper opens its own key and closes it before it returns, except
' EnumSubKeyNames, which hands back keys that are still open.
Imports System.Collections.Generic
Imports System.ComponentModel
Namespace IxriRia

    ''' <summary>
    ''' Has only shared members. Each method maps a RootNode to the matching
    ''' Microsoft.Win32.Registry hive in its own Select Case, so adding a node means updating every
    ''' one of those blocks.
    ''' </summary>
    Public Class Registry

        ''' <summary>
        ''' Win32 call that sets isWow64 for a process handle and returns False when the call itself
        ''' fails.
        ''' </summary>
        Private Declare Function IsWow64Process Lib "kernel32.dll" (ByVal handle As IntPtr, ByRef isWow64 As Boolean) As Boolean
        ''' <summary>
        ''' Makes IsX64 query the process only on its first read. After that the cached m_IsWow64 is
        ''' returned.
        ''' </summary>
        Private Shared m_IsFirst As Boolean = True
        ''' <summary>
        ''' Cached WOW64 answer. It stays False until IsX64 has run, and also when the API call
        ''' fails.
        ''' </summary>
        Private Shared m_IsWow64 As Boolean = False
        ''' <summary>
        ''' Root node of the registry
        ''' </summary>
        Public Enum RootNode
            ''' <summary>
            ''' Numbering starts at 1, so the default value 0 has no name. RootNodeFromString
            ''' returns 0 for a string it does not recognise.
            ''' </summary>
            LocalMachine = 1
            CurrentUser = 2
            CurrentConfig = 3
            ClassesRoot = 4
        End Enum

        ''' <summary>
        ''' Checks write access by creating and then deleting a "Software\AdminTest" probe key under
        ''' the chosen hive. Any exception, such as access being denied, gives False.
        ''' </summary>
        Public Overloads Shared Function CanWriteKeys(ByVal Root As RootNode) As Boolean
            Try

                ' A Root value that matches no case does nothing here, so the method still returns
                ' True.
                Select Case Root
                    Case RootNode.ClassesRoot
                        Microsoft.Win32.Registry.ClassesRoot.CreateSubKey("Software\AdminTest").Close()
                        Microsoft.Win32.Registry.ClassesRoot.DeleteSubKey("Software\AdminTest")
                    Case RootNode.CurrentConfig
                        Microsoft.Win32.Registry.CurrentConfig.CreateSubKey("Software\AdminTest").Close()
                        Microsoft.Win32.Registry.CurrentConfig.DeleteSubKey("Software\AdminTest")
                    Case RootNode.CurrentUser
                        Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\AdminTest").Close()
                        Microsoft.Win32.Registry.CurrentUser.DeleteSubKey("Software\AdminTest")
                    Case RootNode.LocalMachine
                        Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\AdminTest").Close()
                        Microsoft.Win32.Registry.LocalMachine.DeleteSubKey("Software\AdminTest")
                End Select
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Function to determine if the OS is 32bit or 64bit
        ''' </summary>
        ''' <returns>True: if OS is Win64,  False: if the OS is Win32</returns>
        Public Shared ReadOnly Property IsX64() As Boolean
            Get
                ' m_IsFirst is cleared before the API call, so a failed call shows its message box
                ' only once and False stays cached.
                If m_IsFirst Then
                    m_IsFirst = False
                    Dim procHandle As Process = Process.GetCurrentProcess

                    ' Passes the current process handle. The result lands straight in the shared
                    ' m_IsWow64 through ByRef.
                    If Not IsWow64Process(procHandle.Handle, m_IsWow64) Then
                        MessageBox.Show("Failed to Run IsWow64Process API call", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        m_IsWow64 = False
                    End If
                    ' Releases the Process object once the handle has been used.
                    procHandle.Dispose()
                End If

                Return m_IsWow64
            End Get
        End Property
        ''' <summary>
        ''' For WOW64 redirected systems (x64), fix the Key name to redirected Sub-Key
        ''' </summary>
        ''' <param name="KeyName">Key path to be corrected</param>
        ''' <returns>Fixed Key path</returns>
        Public Overloads Shared Function FixKey(ByVal KeyName As String) As String
            ' Rewrites only paths that start with "software\", checked without regard to case.
            ' Example, when IsX64 is True: "SOFTWARE\Vendor\App" keeps everything from character
            ' 10 on and becomes "software\wow6432node\Vendor\App".
            Dim KeyFix As Boolean = False
            ' If KeyName is Nothing or too short, any exception here is swallowed and the path
            ' comes back as it was.
            Try
                'only some keys get redirected
                If LCase$(Mid$(KeyName, 1, 9)) = "software\" Then
                    KeyFix = True
                End If
            Catch ex As Exception
            End Try
            ' Skips paths that already contain "wow6432node", so calling FixKey twice gives the
            ' same result.
            If KeyFix = True AndAlso IsX64 AndAlso InStr(KeyName, "wow6432node") = 0 Then
                ' Mid$ is 1-based, so starting at 10 drops the 9-character "software\" prefix.
                KeyName = Mid$(KeyName, 10)
                KeyName = "software\wow6432node\" & KeyName
            End If
            Return KeyName
        End Function
        ''' <summary>
        ''' Gets the Sub-Keys available
        ''' </summary>
        ''' <param name="Root">Root node of the key</param>
        ''' <param name="KeyName">Path of the key from root node</param>
        ''' <returns>A List of the SubKeys</returns>
        Public Overloads Shared Function GetRegKeys(ByVal Root As RootNode, ByVal KeyName As String) As List(Of String)
            ' Reads only the rewritten path and has no fallback to the raw one.
            KeyName = FixKey(KeyName)
            Dim tReg As Microsoft.Win32.RegistryKey = Nothing
            Dim retval As New List(Of String)
            Select Case Root
                Case RootNode.ClassesRoot
                    tReg = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(KeyName)
                Case RootNode.CurrentConfig
                    tReg = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(KeyName)
                Case RootNode.CurrentUser
                    tReg = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyName)
                Case RootNode.LocalMachine
                    tReg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName)
            End Select
            ' A key that is missing or cannot be opened gives an empty list, not Nothing.
            If tReg Is Nothing Then Return retval
            Dim S As String
            ' Returns only direct child names. It does not recurse.
            For Each S In tReg.GetSubKeyNames
                retval.Add(S)
            Next
            tReg.Close()
            Return retval
        End Function
        ''' <summary>
        ''' Gets a registry key value
        ''' </summary>
        ''' <param name="Root">Root node of the key</param>
        ''' <param name="KeyName">Path to the key</param>
        ''' <param name="ValueName">Name of the value as stored in the key</param>
        ''' <param name="RetDefault">Returned if the value is not found</param>
        ''' <returns>The value requested or the default</returns>
        Public Shared Function GetRegValue(ByVal Root As RootNode, ByVal KeyName As String, _
         ByVal ValueName As String, ByVal RetDefault As Object) As Object
            ' Tries the raw path first and the FixKey path second. A value found at the raw path
            ' wins even when a redirected copy exists.
            Dim tReg As Microsoft.Win32.RegistryKey = Nothing
            ' vbNullString is a null String, so the Is Nothing test below counts "key not opened"
            ' the same as "value not found".
            GetRegValue = vbNullString
            Select Case Root
                Case RootNode.ClassesRoot
                    tReg = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(KeyName)
                Case RootNode.CurrentConfig
                    tReg = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(KeyName)
                Case RootNode.CurrentUser
                    tReg = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyName)
                Case RootNode.LocalMachine
                    tReg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName)
            End Select
            If Not tReg Is Nothing Then
                Try
                    ' GetValue returns Nothing for a missing value name. Exceptions are swallowed,
                    ' and Finally always closes the key.
                    GetRegValue = tReg.GetValue(ValueName)
                Catch ex As Exception
                Finally
                    tReg.Close()
                    tReg = Nothing
                End Try
            End If
            ' Second pass under the redirected path. When IsX64 is False or the path has no
            ' "software\" prefix, FixKey returns the same path, so the same key is simply read
            ' again.
            If GetRegValue Is Nothing Then
                KeyName = FixKey(KeyName)
                Select Case Root
                    Case RootNode.ClassesRoot
                        tReg = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(KeyName)
                    Case RootNode.CurrentConfig
                        tReg = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(KeyName)
                    Case RootNode.CurrentUser
                        tReg = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyName)
                    Case RootNode.LocalMachine
                        tReg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName)
                End Select
                If Not tReg Is Nothing Then
                    Try
                        GetRegValue = tReg.GetValue(ValueName)
                    Catch ex As Exception
                    Finally
                        tReg.Close()
                        tReg = Nothing
                    End Try
                End If
            End If
            ' RetDefault is used only when both passes found nothing. An existing value that is
            ' empty is returned as it is.
            If GetRegValue Is Nothing Then GetRegValue = RetDefault
        End Function
        ''' <summary>
        ''' Stores a registry key value
        ''' </summary>
        ''' <param name="Root">Root node</param>
        ''' <param name="KeyName">Path to the key</param>
        ''' <param name="ValueName">Name of the value to be stored in the key</param>
        ''' <param name="Value">Value to be stored</param>
        Public Shared Sub SetRegValue(ByVal Root As RootNode, ByVal KeyName As String, _
         ByVal ValueName As String, ByVal Value As Object)
            ' Writes only to the rewritten path. A Nothing value returns early without creating
            ' the key.
            KeyName = FixKey(KeyName)
            If Value Is Nothing Then Exit Sub
            If Value.GetType().Equals(GetType(Boolean)) Then
                ' CInt(True) is -1 in VB, so Abs stores True as 1 and False as 0.
                Value = Math.Abs(CInt(Value))
            End If
            'Fix Color Manipulation
            If Value.GetType().Equals(GetType(System.Drawing.Color)) Then
                ' A Color is stored as its Win32 integer form, so readers must convert it back
                ' with ColorTranslator.FromWin32.
                Value = System.Drawing.ColorTranslator.ToWin32(Value)
            End If

            Dim tReg As Microsoft.Win32.RegistryKey = Nothing
            Select Case Root
                Case RootNode.ClassesRoot
                    ' CreateSubKey opens the key, or creates it and any missing parents, with
                    ' write access.
                    tReg = Microsoft.Win32.Registry.ClassesRoot.CreateSubKey(KeyName)
                Case RootNode.CurrentConfig
                    tReg = Microsoft.Win32.Registry.CurrentConfig.CreateSubKey(KeyName)
                Case RootNode.CurrentUser
                    tReg = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(KeyName)
                Case RootNode.LocalMachine
                    tReg = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(KeyName)
            End Select
            If Not tReg Is Nothing Then
                Try
                    ' A failed write is swallowed, so callers get no sign that it failed.
                    tReg.SetValue(ValueName, Value)
                Catch ex As Exception
                Finally
                    tReg.Close()
                    tReg = Nothing
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Make a list of all the subkeys
        ''' </summary>
        ''' <param name="RootKey">RootKey</param>
        ''' <param name="SubKeys">List of Subkeys will be returned in this param</param>
        Public Shared Sub EnumSubKeyNames(ByVal RootKey As Microsoft.Win32.RegistryKey, ByRef SubKeys As ArrayList)
            ' Walks the whole tree depth-first and appends each opened RegistryKey object, not its
            ' name. A parent comes before its children. The keys are opened read-only and left
            ' open, so the caller owns closing them.
            If SubKeys Is Nothing Then SubKeys = New ArrayList

            Dim subK As String
            Dim tArr() As String = RootKey.GetSubKeyNames

            Dim subKey As Microsoft.Win32.RegistryKey
            For Each subK In tArr
                ' Each child is opened relative to its parent and then searched in turn before its
                ' next sibling.
                subKey = RootKey.OpenSubKey(subK)
                SubKeys.Add(subKey)
                EnumSubKeyNames(subKey, SubKeys)
            Next
        End Sub
        ''' <summary>
        ''' Manually Deletes a value from a particular registry key
        ''' </summary>
        ''' <param name="Root">Root node</param>
        ''' <param name="KeyName">Path to the Key</param>
        ''' <param name="ValueName">Name of the Value to be deleted</param>
        Public Shared Sub DeleteValue(ByVal Root As RootNode, ByVal KeyName As String, ByVal ValueName As String)
            ' FixKey runs before the Nothing check, so a Nothing path passes through FixKey's
            ' swallowed exception first.
            KeyName = FixKey(KeyName)
            Dim tReg As Microsoft.Win32.RegistryKey = Nothing
            If KeyName Is Nothing Then Exit Sub
            Select Case Root
                Case RootNode.ClassesRoot
                    ' The key is opened writable; a missing key is left alone. A missing value
                    ' raises an exception, which is swallowed.
                    tReg = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(KeyName, True)
                Case RootNode.CurrentConfig
                    tReg = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(KeyName, True)
                Case RootNode.CurrentUser
                    tReg = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyName, True)
                Case RootNode.LocalMachine
                    tReg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName, True)
            End Select
            If Not tReg Is Nothing Then
                Try
                    tReg.DeleteValue(ValueName)
                Catch ex As Exception
                Finally
                    tReg.Close()
                    tReg = Nothing
                End Try
            End If
        End Sub
        ''' <summary>
        ''' Deletes a registry subkey
        ''' </summary>
        ''' <param name="Root">Root node</param>
        ''' <param name="KeyName">Path to the Key</param>
        Public Overloads Shared Sub DeleteKey(ByVal Root As RootNode, ByVal KeyName As String)
            ' Uses DeleteSubKey, which refuses a key that still has subkeys and throws for a
            ' missing key. Both cases are swallowed below.
            KeyName = FixKey(KeyName)
            If KeyName Is Nothing Then Exit Sub
            Try
                Select Case Root
                    Case RootNode.ClassesRoot
                        Microsoft.Win32.Registry.ClassesRoot.DeleteSubKey(KeyName)
                    Case RootNode.CurrentConfig
                        Microsoft.Win32.Registry.CurrentConfig.DeleteSubKey(KeyName)
                    Case RootNode.CurrentUser
                        Microsoft.Win32.Registry.CurrentUser.DeleteSubKey(KeyName)
                    Case RootNode.LocalMachine
                        Microsoft.Win32.Registry.LocalMachine.DeleteSubKey(KeyName)
                End Select
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Converts a String Representation of the Root Node to a RootNode
        ''' </summary>
        ''' <param name="Node">String Representation of Root Node</param>
        ''' <returns>Equivalent RootNode if found, nothing otherwise</returns>
        Public Shared Function RootNodeFromString(ByVal Node As String) As RootNode
            ' Compares in upper case, so "hkey_current_user" also matches. Any other text falls
            ' out of the Select and returns 0.
            Select Case UCase(Node)
                Case "HKEY_CLASSES_ROOT" : Return RootNode.ClassesRoot
                Case "HKEY_CURRENT_CONFIG" : Return RootNode.CurrentConfig
                Case "HKEY_LOCAL_MACHINE" : Return RootNode.LocalMachine
                Case "HKEY_CURRENT_USER" : Return RootNode.CurrentUser
            End Select
        End Function

    End Class

End Namespace
Namespace Data

    ''' <summary>
    ''' Groups the enums used for thread and allowance data. Many members are aliases that share one
    ''' value, so comparing two values of the same enum treats aliases as equal, and ToString may
    ''' print any of the names for that value.
    ''' </summary>
    Public Class ThreadEnums

        Public Enum Filter
            FilterOff = 0
            FilterOn = 1
            ' The names 057 uses for the same values.
            [Off] = FilterOff
            [On] = FilterOn
        End Enum
        Public Enum PageStyle
            Create = 1
            Edit = 2
        End Enum

        Public Enum Unit
            Inch = 1
            Metric = 2
            ''' <summary>
            ''' SI is an alias of Metric, value 2.
            ''' </summary>
            SI = Metric
        End Enum

        Public Enum TypeOfWork
            ID = 1
            OD = 2
            ' 057's names: a thread is turned on the outside and milled on the inside.
            TURNING = OD
            MILLING = ID
            Outside = OD
            Inside = ID
            ByOuterDiameter = OD
            ByDiameter = ID
        End Enum
        Public Enum ResetUnit
            InchReset = 1
            MetricReset = 2
            ''' <summary>
            ''' BothUnitReset is 3, the sum of InchReset 1 and MetricReset 2. none is 0.
            ''' </summary>
            BothUnitReset = 3
            none = 0
        End Enum
        Public Enum ResetData
            ThreadsReset = 1
            AllowancesReset = 2
            ''' <summary>
            ''' BothReset is 3, the sum of ThreadsReset 1 and AllowancesReset 2.
            ''' </summary>
            BothReset = 3
            resetthread = ThreadsReset
            resetAllowance = AllowancesReset
            resetbothtable = BothReset
        End Enum
        Public Enum DatabaseType
            mDefault = 1
            mCustom = 2
            ' 057's names: the thread cutting database is the default (master) one.
            [Default] = mDefault
            CUSTOM = mCustom
            ThreadCutting = mDefault
            ssthr = mDefault
        End Enum
        Public Enum Entity
            ''' <summary>
            ''' Only the first member is numbered. The rest count upward from 0, so ThreadEntity is
            ''' 3 and AllowanceFilter is 10, and every alias below takes the value of the member it
            ''' names.
            ''' </summary>
            UnitEntity = 0
            DatabaseEntity
            TypeOfWorkEntity
            ThreadEntity
            AllowanceEntity
            ThreadIndxEntity
            AllowanceIndxEntity
            MajorDiameterEntity
            MinorDiameterEntity
            ThreadFilter
            AllowanceFilter
            ' 057's names of the same entities (params keys, tables and the editor's pages).
            UnitAttr = UnitEntity
            UnitType = UnitEntity
            DatabaseTypeAttr = DatabaseEntity
            DatabaseType = DatabaseEntity
            ToW = TypeOfWorkEntity
            TypeOfWork = TypeOfWorkEntity
            ThreadTableAttr = ThreadEntity
            THR_DB = ThreadEntity
            Normal = ThreadEntity
            FORMFILE = ThreadEntity
            AllowanceTableAttr = AllowanceEntity
            ALW_D = AllowanceEntity
            ALLOWANCE = AllowanceEntity
            ALLOWANCECLASS = AllowanceEntity
            ThreadAttr = ThreadIndxEntity
            AllowanceAttr = AllowanceIndxEntity
            MajorDiamValue = MajorDiameterEntity
            MinorDiamValue = MinorDiameterEntity
            ThreadFilterAttr = ThreadFilter
            AllowanceFilterAttr = AllowanceFilter
        End Enum
        Public Enum OperationResult
            Initiated = 1
            Succeeded = 2
            failed = 3
            Aborted = 4
            ''' <summary>
            ''' FAILURE and failed are the same value, 3.
            ''' </summary>
            FAILURE = failed
        End Enum
        Public Enum EventSource
            ''' <summary>
            ''' Setup shares 0 with External, and Calculation shares 1 with Internal.
            ''' </summary>
            External = 0
            Internal = 1
            ' 057's names: the user's own choice, or a change the code makes while it filters and binds.
            Setup = External
            Calculation = Internal
        End Enum

    End Class

    ''' <summary>
    ''' Plain data holder with public fields. Designation is never set by the constructor, so it
    ''' stays Nothing until assigned.
    ''' </summary>
    Public Class ThreadItem
        Public ID, Designation As String
        Public NominalDiameter As Double = 0.0#
        Public Lead As Double = 0
        Public MajorDiameter As Double = 0
        Public MinorDiameter As Double = 0
        ''' <summary>
        ''' Ar must hold at least four values in the order nominal diameter, lead, major diameter,
        ''' minor diameter. A shorter array throws IndexOutOfRangeException.
        ''' </summary>
        Public Sub New(ByVal mID As String, ByVal Ar() As Double)
            ID = mID
            NominalDiameter = Ar(0)
            Lead = Ar(1)
            MajorDiameter = Ar(2)
            MinorDiameter = Ar(3)
        End Sub
    End Class
    Public Class AllowanceItem
        Public ID, Designation As String
        Public NominalDiameter As Double = 0.0#
        Public Lead As Double = 0
        Public MajorDiameter As Double = 0
        Public MinorDiameter As Double = 0
        ''' <summary>
        ''' Builds a blank placeholder entry with an empty ID, the "[--Blank--]" designation and
        ''' every dimension at zero.
        ''' </summary>
        Public Sub New()
            ID = ""
            Designation = "[--Blank--]"
            NominalDiameter = 0.0#
            Lead = 0
            MajorDiameter = 0
            MinorDiameter = 0
        End Sub
        ''' <summary>
        ''' Same array layout and length rule as ThreadItem. Designation stays Nothing here.
        ''' </summary>
        Public Sub New(ByVal mID As String, ByVal Ar() As Double)
            ID = mID
            NominalDiameter = Ar(0)
            Lead = Ar(1)
            MajorDiameter = Ar(2)
            MinorDiameter = Ar(3)
        End Sub
    End Class

    ''' <summary>
    ''' Adds sort and search to BindingList(Of T) through property descriptors found by name. Sort
    ''' and search state live on the instance, and the sort fields are not serialized, so after
    ''' deserialization the sort property and direction are back at their defaults.
    ''' </summary>
    <System.Serializable()> _
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ThreadingBindingList(Of T)
        Inherits BindingList(Of T)
        Private m_Type As Type

        Public Sub New()
            ' Keeps the item type so GetPropertyDescriptor can list its properties without an
            ' instance.
            m_Type = GetType(T)
            m_SortProperty = Nothing
        End Sub
        Dim _isSorted As Boolean
        ''' <summary>
        ''' Set only by the PropertyDescriptor overload of Sort. RemoveSortCore resets it.
        ''' </summary>
        <NonSerialized()> Dim m_SortProperty As System.ComponentModel.PropertyDescriptor
        <NonSerialized()> Dim m_SortDirection As System.ComponentModel.ListSortDirection
        <NonSerialized()> Dim m_OriginalList As ArrayList
        Protected Overrides Sub ApplySortCore( _
            ByVal prop As System.ComponentModel.PropertyDescriptor, _
            ByVal direction As System.ComponentModel.ListSortDirection)

            ' The parameterless BindingList constructor wraps a List(Of T), so the cast finds the
            ' live backing list and the sort reorders items in place.
            Dim itemList As List(Of T) = CType(Me.Items, List(Of T))

            If itemList IsNot Nothing Then
                Dim pca As New DataComparer(Of T)(prop, direction)
                itemList.Sort(pca)
                _isSorted = True
            Else
                _isSorted = False
            End If

            ' Index -1 with Reset tells bound controls to reread the whole list.
            Me.OnListChanged(New ListChangedEventArgs(ListChangedType.Reset, -1))
        End Sub

        ''' <summary>
        ''' Looks up the property by name. An unknown name leaves the list untouched. Unlike the
        ''' other overload, it does not record the sort property or direction.
        ''' </summary>
        Overloads Sub Sort(ByVal mProperty As String, ByVal direction As System.ComponentModel.ListSortDirection)
            Dim oProperty As System.ComponentModel.PropertyDescriptor = Nothing
            oProperty = GetPropertyDescriptor(mProperty)
            If oProperty Is Nothing Then Exit Sub
            ApplySortCore(oProperty, direction)
        End Sub
        ''' <summary>
        ''' Records the property and direction before sorting.
        ''' </summary>
        Overloads Sub Sort(ByVal mProperty As System.ComponentModel.PropertyDescriptor, ByVal direction As System.ComponentModel.ListSortDirection)
            m_SortProperty = mProperty
            m_SortDirection = direction
            ApplySortCore(mProperty, m_SortDirection)
        End Sub
        ''' <summary>
        ''' Returns a PropertyDescriptor for a given Property Specified as a string
        ''' </summary>
        ''' <param name="PropertyName">Name of the Property to be retreived</param>
        ''' <returns>PropertyDescriptor of Specified Property</returns>
        Public Function GetPropertyDescriptor(ByVal PropertyName As String) As System.ComponentModel.PropertyDescriptor
            ' Matches names without regard to case and returns the first descriptor that matches,
            ' or Nothing.
            Dim pdcol As System.ComponentModel.PropertyDescriptorCollection = ComponentModel.TypeDescriptor.GetProperties(m_Type)

            For Each pd As System.ComponentModel.PropertyDescriptor In pdcol
                If LCase(pd.Name) = LCase(PropertyName) Then
                    Return pd
                End If
            Next pd
            Return Nothing
        End Function
        Overloads Function Find(ByVal mProperty As String, ByVal key As Object) As Integer
            Dim oProperty As System.ComponentModel.PropertyDescriptor = Nothing
            oProperty = GetPropertyDescriptor(mProperty)
            Find = FindCore(oProperty, key)
        End Function
        Overloads Function Find(ByVal mProperty As System.ComponentModel.PropertyDescriptor, ByVal key As Object) As Integer
            Find = FindCore(mProperty, key)
        End Function
        ''' <summary>
        ''' Linear scan that returns the first index whose value matches key, or -1. Items whose
        ''' property value is Nothing are skipped.
        ''' </summary>
        Protected Overrides Function FindCore(ByVal [property] As System.ComponentModel.PropertyDescriptor, ByVal key As Object) As Integer
            Dim mFind As Integer = -1
            Dim val As Object
            For i As Integer = 0 To Me.Items.Count - 1
                val = [property].GetValue(Me.Items(i))
                If val Is Nothing Then Continue For
                ' Equals needs the same boxed type. The typed checks below convert key too.
                ' Example: on a Double property, value 5.0 and Integer key 5 fail Equals but match
                ' through CDbl(5.0) = CDbl(5).
                If val.Equals(key) Then
                    mFind = i
                End If
                ' The conversions apply to key as well, so a key that cannot convert to the
                ' property's type throws here instead of just not matching.
                If [property].PropertyType Is GetType(System.String) AndAlso CStr(val) = CStr(key) Then
                    mFind = i
                End If
                If [property].PropertyType Is GetType(Integer) AndAlso CInt(val) = CInt(key) Then
                    mFind = i
                End If
                If [property].PropertyType Is GetType(System.Double) AndAlso CDbl(val) = CDbl(key) Then
                    mFind = i
                End If
                If [property].PropertyType Is GetType(System.Int16) AndAlso CShort(val) = CShort(key) Then
                    mFind = i
                End If
                If [property].PropertyType Is GetType(System.Int32) AndAlso CInt(val) = CInt(key) Then
                    mFind = i
                End If
                If [property].PropertyType Is GetType(System.Int64) AndAlso CLng(val) = CLng(key) Then
                    mFind = i
                End If
                If [property].PropertyType Is GetType(System.Decimal) AndAlso CDec(val) = CDec(key) Then
                    mFind = i
                End If
                ' Stops at the first match, so duplicate values give the lowest index.
                If mFind <> -1 Then Return mFind
            Next
            Return -1
        End Function
        ''' <summary>
        ''' Clears the recorded sort state and raises a Reset notification with index 0.
        ''' </summary>
        Protected Overrides Sub RemoveSortCore()
            m_SortDirection = System.ComponentModel.ListSortDirection.Ascending
            m_SortProperty = Nothing
            _isSorted = False
            Me.OnListChanged(New ListChangedEventArgs(ListChangedType.Reset, 0))
        End Sub
        Protected Overrides ReadOnly Property SupportsSortingCore() As Boolean
            Get
                ' Turning this on makes bound grids offer column sorting, which arrives through
                ' ApplySortCore.
                Return True
            End Get
        End Property
        Protected Overrides ReadOnly Property IsSortedCore() As Boolean
            Get
                Return _isSorted
            End Get
        End Property


        ''' <summary>
        ''' Only forwards to the base class, so the event goes out as it would without the override.
        ''' </summary>
        Protected Overrides Sub OnListChanged(ByVal e As ListChangedEventArgs)
            MyBase.OnListChanged(e)
        End Sub

    End Class
    ''' <summary>
    ''' Compares two items by one property value and flips the sign for descending order.
    ''' ThreadingBindingList builds one for each sort call.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class DataComparer(Of T)
        Implements IComparer(Of T)

        Private m_SortProperty As System.ComponentModel.PropertyDescriptor
        Private m_SortDirection As System.ComponentModel.ListSortDirection
        Sub New(ByVal mProp As System.ComponentModel.PropertyDescriptor, ByVal direction As System.ComponentModel.ListSortDirection)
            m_SortProperty = mProp
            m_SortDirection = direction
        End Sub
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer
            Dim toRet As Integer = 0, dir As Integer
            ' dir is +1 for ascending and -1 for descending. Every result is multiplied by it.
            ' Example: values 3 and 7 give -1 ascending and 1 descending.
            If m_SortDirection = ComponentModel.ListSortDirection.Ascending Then
                dir = 1
            Else
                dir = -1
            End If
            Try
                ' A Nothing item ranks first when ascending and last when descending. x is checked
                ' before y.
                If x Is Nothing Then Return -1 * dir
                If y Is Nothing Then Return 1 * dir
                ' Uses late-bound < and > on the boxed property values, so any pair the runtime
                ' can compare works, including strings and mixed numeric types.
                If m_SortProperty.GetValue(x) < m_SortProperty.GetValue(y) Then Return -1 * dir
                If m_SortProperty.GetValue(x) > m_SortProperty.GetValue(y) Then Return 1 * dir
                Return 0
            Catch ex As Exception
            End Try
            ' Reached only when the comparison threw, for example with incomparable types. The
            ' items are then treated as equal.
            Return toRet
        End Function

        ''' <summary>
        ''' The typed IComparer(Of T) entry that List.Sort calls. It boxes both items and passes
        ''' them to Compare.
        ''' </summary>
        Public Function CompareElements(ByVal x As T, ByVal y As T) As Integer Implements System.Collections.Generic.IComparer(Of T).Compare
            Return Compare(CType(x, System.Object), CType(y, System.Object))
        End Function
    End Class

End Namespace
Namespace Managers
    Module mGlobalThreadRes
        ''' <summary>
        ''' One ResourceHelper, created when the module is first used and shared by every caller in
        ''' the project. It is built from the CurrentBrivorioCulture source and the "Resources"
        ''' name.
        ''' </summary>
        Public SeylSpecRes As ResourceHelper = New ResourceHelper(ResourceHelper.CultureSource.CurrentBrivorioCulture, "Resources")
    End Module
End Namespace
