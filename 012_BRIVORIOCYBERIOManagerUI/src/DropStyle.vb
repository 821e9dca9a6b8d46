''' <summary>
''' The DropStyle enumeration contains values that specify how the target location on a tree node should be interpreted.
''' </summary>
Friend Enum DropStyle
  ''' <summary>
  ''' The target position should be interpreted as indicating another sibling node above or below the target tree node, into which the contents are being moved, copied, or linked.
  ''' </summary>
  BeforeAfterRow = 0
  ''' <summary>
  ''' The target position should be interpreted as indicating the target tree node is the intended parent node.
  ''' </summary>
  OnRow = 1
End Enum
