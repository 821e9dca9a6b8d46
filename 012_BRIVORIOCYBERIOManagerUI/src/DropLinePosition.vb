''' <summary>
''' Determines the type of acceptable drop on a tree node.
''' </summary>
<Flags()> _
Friend Enum DropLinePosition
  ''' <summary>
  ''' No specific drop type.
  ''' </summary>
  None = 0
  ''' <summary>
  ''' Object is dropped on a specific row.
  ''' </summary>
  OnRow = 1
  ''' <summary>
  ''' Object is inserted as a sibling of the node at the location indicated by the drop line.
  ''' </summary>
  AboveRow = 2
  ''' <summary>
  ''' Object is inserted as a child of the node to which the drop line points.
  ''' </summary>
  BelowRow = 4
  ''' <summary>
  ''' All is OnRow, AboveRow and BelowRow combined (1 + 2 + 4).
  ''' </summary>
  All = 7

End Enum
