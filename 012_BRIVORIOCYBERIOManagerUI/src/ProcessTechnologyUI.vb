' Lets the user edit a part type's name and description in a modal dialog, and defines the event
' argument classes that carry feature types, keys, values, processes and tree nodes. The editing
' overloads all funnel into the two-argument EditPartType, which binds the dialog's text boxes to
' the object inside a BeginEdit block. It then commits or rolls back according to how the dialog
' closed. The event argument classes only hold the references given to their constructors, and
' their setters let handlers replace them.
Imports BRIVORIO.KBMDAL.Collections
''' <summary>Provides Methods for Managing the Process Technology</summary>
Public Class ProcessTechnologyUI

    ''' <summary>
    ''' Returns True only when the dialog closes with OK. BeginEdit is called before the bindings
    ''' are attached, so any Name or Description values the bindings push into the object can be
    ''' kept by EndEdit or undone by CancelEdit.
    ''' </summary>
    Public Function EditPartType(ByRef oPartType As PartsFeaturesProcesses.PartType, ByVal Parent As Form) As Boolean
        Dim frm As New frmAddEditPartType
        oPartType.BeginEdit()
        ' Each binding ties the text box's Text property to the named property of oPartType, so
        ' the box starts with the current value and edits flow back into the object.
        frm.TextBoxName.DataBindings.Add("text", oPartType, "Name")
        frm.TextBoxDescription.DataBindings.Add("text", oPartType, "Description")
        frm.Text = String.Format(My.Resources.Resources.String133)

        Dim result As DialogResult
        ' With a parent the dialog is owned by that form. Without one, ShowDialog falls back to
        ' the currently active window as owner.
        If Not Parent Is Nothing Then
            result = frm.ShowDialog(Parent)
        Else
            result = frm.ShowDialog()
        End If

        ' Any result other than OK rolls the edits back, such as Cancel or closing the window from
        ' its title bar. The form is disposed on both paths because a form shown with ShowDialog
        ' is not disposed when it closes.
        Select Case result
            Case DialogResult.OK
                oPartType.EndEdit()
                frm.Dispose()
                Return True
            Case Else
                oPartType.CancelEdit()
                frm.Dispose()
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Adding uses the same dialog as editing. The caller creates the new part type and uses the
    ''' return value to decide whether to keep it.
    ''' </summary>
    Public Function AddPartType(ByVal oPartType As PartsFeaturesProcesses.PartType, ByVal Parent As Form) As Boolean
        Return EditPartType(oPartType, Parent)
    End Function

    ''' <summary>
    ''' Shows the dialog without an explicit owner form.
    ''' </summary>
    Public Function AddPartType(ByVal oPartType As PartsFeaturesProcesses.PartType) As Boolean
        Return EditPartType(oPartType, Nothing)
    End Function

    ''' <summary>
    ''' Shows the dialog without an explicit owner form, returning the same OK-only result as the
    ''' two-argument overload.
    ''' </summary>
    Public Function EditPartType(ByRef oPartType As PartsFeaturesProcesses.PartType) As Boolean
        Return EditPartType(oPartType, Nothing)
    End Function

End Class

#Region "Events "

''' <summary>
''' Carries the feature type, key and value list given to the constructor. The list is stored as the
''' same reference, so changes a handler makes to it are seen by the caller.
''' </summary>
Class FeatureCaseChangedEventArgs
    Inherits System.EventArgs

    Friend Sub New(ByVal SelectedFeatureType As PartsFeaturesProcesses.FeatureType, ByVal CurrentKey As PartsFeaturesProcesses.Key, ByVal SelectedValues As List(Of PartsFeaturesProcesses.Value))
        m_FeatureType = SelectedFeatureType
        m_Values = SelectedValues
        m_Key = CurrentKey
    End Sub

    Private m_Key As PartsFeaturesProcesses.Key
    Public Property CurrentKey() As PartsFeaturesProcesses.Key
        Get
            Return m_Key
        End Get
        Set(ByVal value As PartsFeaturesProcesses.Key)
            m_Key = value
        End Set
    End Property

    Private m_FeatureType As PartsFeaturesProcesses.FeatureType
    Public Property SelectedFeatureType() As PartsFeaturesProcesses.FeatureType
        Get
            Return m_FeatureType
        End Get
        Set(ByVal value As PartsFeaturesProcesses.FeatureType)
            m_FeatureType = value
        End Set
    End Property

    Private m_Values As List(Of PartsFeaturesProcesses.Value)
    Public Property SelectedValues() As List(Of PartsFeaturesProcesses.Value)
        Get
            Return m_Values
        End Get
        Set(ByVal value As List(Of PartsFeaturesProcesses.Value))
            m_Values = value
        End Set
    End Property
End Class

''' <summary>
''' Carries only the key whose variables changed.
''' </summary>
Class VariablesChangedEventArgs
    Inherits System.EventArgs

    Friend Sub New(ByVal oKey As PartsFeaturesProcesses.Key)
        m_Key = oKey
    End Sub

    Private m_Key As PartsFeaturesProcesses.Key
    Public Property Key() As PartsFeaturesProcesses.Key
        Get
            Return m_Key
        End Get
        Set(ByVal value As PartsFeaturesProcesses.Key)
            m_Key = value
        End Set
    End Property
End Class

''' <summary>
''' Pairs the chosen feature type with the tree node it was picked from, so handlers can act on both
''' the object and its node.
''' </summary>
Class SingleFeatureTypeSelectedEventArgs
    Inherits System.EventArgs

    Friend Sub New(ByVal oFeatureType As PartsFeaturesProcesses.FeatureType, ByVal xNode As System.Windows.Forms.TreeNode)
        m_FeatureType = oFeatureType
        m_Node = xNode
    End Sub

    Private m_Node As TreeNode
    Public Property Node() As TreeNode
        Get
            Return m_Node
        End Get
        Set(ByVal value As TreeNode)
            m_Node = value
        End Set
    End Property

    Private m_FeatureType As PartsFeaturesProcesses.FeatureType
    Public Property FeatureType() As PartsFeaturesProcesses.FeatureType
        Get
            Return m_FeatureType
        End Get
        Set(ByVal value As PartsFeaturesProcesses.FeatureType)
            m_FeatureType = value
        End Set
    End Property

End Class

''' <summary>
''' Pairs the chosen key with the tree node it was picked from.
''' </summary>
Class SingleKeySelectedEventArgs
    Inherits System.EventArgs

    Friend Sub New(ByVal oKey As PartsFeaturesProcesses.Key, ByVal xNode As System.Windows.Forms.TreeNode)
        m_Key = oKey
        m_Node = xNode
    End Sub

    Private m_Node As TreeNode
    Public Property Node() As TreeNode
        Get
            Return m_Node
        End Get
        Set(ByVal value As TreeNode)
            m_Node = value
        End Set
    End Property

    Private m_Key As PartsFeaturesProcesses.Key
    Public Property Key() As PartsFeaturesProcesses.Key
        Get
            Return m_Key
        End Get
        Set(ByVal value As PartsFeaturesProcesses.Key)
            m_Key = value
        End Set
    End Property

End Class


''' <summary>
''' Pairs the chosen value with the tree node it was picked from.
''' </summary>
Class SingleValueSelectedEventArgs
    Inherits System.EventArgs

    Friend Sub New(ByVal oValue As PartsFeaturesProcesses.Value, ByVal xNode As System.Windows.Forms.TreeNode)
        m_Value = oValue
        m_Node = xNode
    End Sub

    Private m_Node As TreeNode
    Public Property Node() As TreeNode
        Get
            Return m_Node
        End Get
        Set(ByVal value As TreeNode)
            m_Node = value
        End Set
    End Property

    Private m_Value As PartsFeaturesProcesses.Value
    Public Property Value() As PartsFeaturesProcesses.Value
        Get
            Return m_Value
        End Get
        Set(ByVal value As PartsFeaturesProcesses.Value)
            m_Value = value
        End Set
    End Property

End Class


''' <summary>
''' Pairs the chosen process with the tree node it was picked from.
''' </summary>
Class ProcessSelectedEventArgs
    Inherits System.EventArgs

    Friend Sub New(ByVal oProcess As PartsFeaturesProcesses.Process, ByVal xNode As System.Windows.Forms.TreeNode)
        m_Process = oProcess
        m_Node = xNode
    End Sub

    Private m_Node As TreeNode
    Public Property Node() As TreeNode
        Get
            Return m_Node
        End Get
        Set(ByVal value As TreeNode)
            m_Node = value
        End Set
    End Property

    Private m_Process As PartsFeaturesProcesses.Process
    Public Property Process() As PartsFeaturesProcesses.Process
        Get
            Return m_Process
        End Get
        Set(ByVal value As PartsFeaturesProcesses.Process)
            m_Process = value
        End Set
    End Property

End Class

#End Region
