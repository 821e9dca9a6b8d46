' Models a named piece of code (a property, method or enum item by CodeItemType) with two help
' strings, plus the collection of such items that belongs to one code module.
' CodeItems.GetFileNode joins each item's BEGIN_CODEITEM ... END_CODEITEM block, and CodeModule
' wraps that text with its own header when saving. Adding, inserting or removing an item climbs
' the Parent chain to the RuleModules collection to raise add and delete notifications. A
' CodeItems must therefore be reached through CodeModule.CodeItems, and that module must sit in a
' rule module inside a RuleModules, before those calls. Names are unique within one collection,
' compared trimmed and case-insensitively.
Imports System
Imports System.Text
Imports BRIVORIO.CYBERIORuleProcessor.IxriRia
Namespace Rules

    Public Class CodeItem
        Private m_Parent As CodeItems
        Private m_Tag As Object
        Private m_ESPRITCodeModule As Boolean
        ''' <summary>
        ''' Builds one item's text block, with keys at four spaces and values at eight; the type
        ''' goes out as its enum number, so a MethodCodeItem named Run gives NAME:Run and TYPE:1.
        ''' Code is written by a single AppendLine, so only its first line gets the eight-space
        ''' indent. Both help strings are trimmed, so neither may be Nothing when this runs.
        ''' </summary>
        Public Function GetFileNode() As String
            Dim FileNode As New StringBuilder
            FileNode.AppendLine("BEGIN_CODEITEM")
            FileNode.AppendLine(Space(4) + "NAME:" + Me.Name)
            FileNode.AppendLine(Space(4) + "TYPE:" + CInt(Me.CodeItemType).ToString)
            FileNode.AppendLine(Space(4) + "BEGIN_CODE")
            FileNode.AppendLine(Space(8) + Code)
            FileNode.AppendLine(Space(4) + "END_CODE")
            FileNode.AppendLine(Space(4) + "BEGIN_HELPSTRING1")
            FileNode.AppendLine(Space(8) + HelpString1.Trim)
            FileNode.AppendLine(Space(4) + "END_HELPSTRING1")
            FileNode.AppendLine(Space(4) + "BEGIN_HELPSTRING2")
            FileNode.AppendLine(Space(8) + HelpString2.Trim)
            FileNode.AppendLine(Space(4) + "END_HELPSTRING2")
            FileNode.AppendLine("END_CODEITEM")
            GetFileNode = FileNode.ToString
        End Function
        Sub New(ByVal Name As String, ByVal CodeType As Constants.CodeItemType, ByVal Code As String, ByVal HelpString1 As String, ByVal HelpString2 As String)
            m_Name = Name
            m_CodeItemType = CodeType
            Me.Code = Code
            m_HelpString1 = HelpString1
            Me.HelpString2 = HelpString2
        End Sub
        ''' <summary>
        ''' Assigned by CodeItems.Add and Insert to the collection that holds the item; the Friend
        ''' setter limits changes to this assembly.
        ''' </summary>
        Public Property Parent() As CodeItems
            Get
                Return m_Parent
            End Get
            Friend Set(ByVal Value As CodeItems)
                m_Parent = Value
            End Set
        End Property
        Public Property Tag() As Object
            Get
                Return m_Tag
            End Get
            Set(ByVal Value As Object)
                m_Tag = Value
            End Set
        End Property
        Public Property ESPRITCodeModule() As Boolean
            Get
                Return m_ESPRITCodeModule
            End Get
            Friend Set(ByVal Value As Boolean)
                m_ESPRITCodeModule = Value
            End Set
        End Property
        Private m_CodeItemType As Constants.CodeItemType
        Public Property CodeItemType() As Constants.CodeItemType
            Get
                Return m_CodeItemType
            End Get
            Set(ByVal Value As Constants.CodeItemType)
                m_CodeItemType = Value
            End Set
        End Property
        Private m_HelpString1 As String
        Public Property HelpString1() As String
            Get
                Return m_HelpString1
            End Get
            Set(ByVal Value As String)
                m_HelpString1 = Value
            End Set
        End Property
        Private m_HelpString2 As String
        Public Property HelpString2() As String
            Get
                Return m_HelpString2
            End Get
            Set(ByVal Value As String)
                m_HelpString2 = Value
            End Set
        End Property
        Private m_Code As String
        Public Property Code() As String
            Get
                Return m_Code
            End Get
            Set(ByVal Value As String)
                m_Code = Value
            End Set
        End Property
        Private m_Name As String
        Public Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal Value As String)
                m_Name = Value
            End Set
        End Property

        Private mCodeItems As CodeItems
        Public Property CodeItems() As CodeItems
            Get
                Return mCodeItems
            End Get
            Friend Set(ByVal Value As CodeItems)
                mCodeItems = Value
            End Set
        End Property
    End Class
    Public Class CodeItems
        Inherits System.Collections.CollectionBase
        Private m_Parent As CodeModule
        Private m_Tag As Object

        ''' <summary>
        ''' Each item block already ends with a newline, so the extra AppendLine leaves one blank
        ''' line between blocks, in list order.
        ''' </summary>
        Public Function GetFileNode() As String
            Dim FileNode As New StringBuilder
            Dim oCodeItem As CodeItem
            For Each oCodeItem In Me
                FileNode.AppendLine(oCodeItem.GetFileNode)
            Next
            GetFileNode = FileNode.ToString
        End Function
        Public Property Parent() As CodeModule
            Get
                Return m_Parent
            End Get
            Friend Set(ByVal Value As CodeModule)
                m_Parent = Value
            End Set
        End Property
        ' Default Property
        ' Allows you lose the name of the collection
        ' and use the ClassName(index) syntax instead
        Default Public Property Item(ByVal index As Integer) As CodeItem
            Get
                Return CType(List(index), CodeItem)
            End Get
            Set(ByVal value As CodeItem)
                ' Replacing by index goes straight to the list, so it skips the duplicate-name
                ' check, the Parent assignment and the add notification that Add and Insert
                ' perform.
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Checks the name, sets Parent, then climbs five Parent levels (CodeItems, CodeModule,
        ''' CodeModules, RuleModule, RuleModules) to raise the add notification. The notification
        ''' fires before List.Add, so handlers run while the item is not yet in the list. A Nothing
        ''' link anywhere in the chain raises NullReferenceException after Parent has already been
        ''' set.
        ''' </summary>
        Public Function Add(ByVal value As CodeItem) As Integer
            If Contains(value.Name) Then
                Throw New Exception("CodeItem with this name exists in the collection")
            End If
            value.Parent = Me
            value.Parent.Parent.Parent.Parent.Parent.FireOnAddCodeItemEvent(value)
            Return List.Add(value)
        End Function
        Public Property Tag() As Object
            Get
                Return m_Tag
            End Get
            Set(ByVal Value As Object)
                m_Tag = Value
            End Set
        End Property
        Public Function IndexOf(ByVal value As CodeItem) As Integer
            Return List.IndexOf(value)
        End Function
        ''' <summary>
        ''' Same name check, Parent assignment and notification as Add; only the position differs.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CodeItem)
            If Contains(value.Name) Then
                Throw New Exception("CodeItem with this name exists in the collection")
            End If
            value.Parent = Me
            value.Parent.Parent.Parent.Parent.Parent.FireOnAddCodeItemEvent(value)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CodeItem)
            List.Remove(value)
        End Sub
        ''' <summary>
        ''' Matches the instance through List.Contains, not the name, because CodeItem does not
        ''' override Equals.
        ''' </summary>
        Public Function Contains(ByVal value As CodeItem) As Boolean
            Contains = List.Contains(value)
        End Function
        ''' <summary>
        ''' Both the stored name and the argument are trimmed. So a stored " Run " matches "run",
        ''' and the argument " run" matches a stored "Run".
        ''' </summary>
        Public Function Contains(ByVal CodeItemName As String) As Boolean
            Return Find(Trim(CodeItemName)) IsNot Nothing
        End Function
        ''' <summary>
        ''' Linear search that lower-cases and trims the stored name but only lower-cases the
        ''' argument. So Find(" run") misses a stored "Run", while Contains(" run") finds it because
        ''' Contains trims first. Returns the first match, or Nothing.
        ''' </summary>
        Public Function Find(ByVal ByValCodeItemName As String) As CodeItem
            Dim oCodeItem As CodeItem
            For Each oCodeItem In Me
                If LCase(oCodeItem.Name.Trim).Equals(LCase(ByValCodeItemName)) Then
                    Return oCodeItem
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Left empty because Add and Insert do their own checks before the item reaches the list.
        ''' </summary>
        Protected Overrides Sub OnInsert(ByVal index As Integer, ByVal value As Object)
        End Sub
        Protected Overrides Sub OnRemove(ByVal index As Integer, ByVal value As Object)
            ' No validation rules at this time.
        End Sub
        Protected Overrides Sub OnSet(ByVal index As Integer, ByVal oldValue As Object, ByVal newValue As Object)
            ' No validation rules at this time.
        End Sub
        ''' <summary>
        ''' Runs after the item has left the list and climbs four Parent levels from this collection
        ''' (CodeModule, CodeModules, RuleModule, RuleModules) to raise the delete notification. The
        ''' removed item keeps its Parent reference.
        ''' </summary>
        Protected Overrides Sub OnRemoveComplete(ByVal index As Integer, ByVal value As Object)
            MyBase.OnRemoveComplete(index, value)
            Dim oCodeItem As CodeItem = CType(value, CodeItem)
            Parent.Parent.Parent.Parent.FireOnDeleteCodeItemEvent(oCodeItem)
        End Sub
        ' Use OnValidate to validate any action that affects the entire collection.
        Protected Overrides Sub OnValidate(ByVal value As Object)
            ' Make sure the value will be allowed in the collection.
            If Not GetType(CodeItem).IsAssignableFrom(value.GetType) Then
                ' CollectionBase calls OnValidate for values passed through List, so only CodeItem
                ' instances or subclasses get in.
                Throw New ArgumentException("value must be of type CodeItem.", "value")
            End If

        End Sub

    End Class
End Namespace
