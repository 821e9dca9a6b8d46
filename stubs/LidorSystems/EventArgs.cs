// Stand-in for the LidorSystems IntegralUI event arguments and enums that the tree's callers use.
using System;

namespace LidorSystems.IntegralUI
{
    /// <summary>Carries the node (or other item) an event is about.</summary>
    public class ObjectEventArgs : EventArgs
    {
        public ObjectEventArgs(object obj) { Object = obj; }
        public object Object { get; }
    }

    /// <summary>As ObjectEventArgs; a handler sets Cancel to stop the change.</summary>
    public class ObjectCancelEventArgs : ObjectEventArgs
    {
        public ObjectCancelEventArgs(object obj) : base(obj) { }
        public bool Cancel { get; set; }
    }

    public delegate void ObjectEventHandler(object sender, ObjectEventArgs e);
    public delegate void ObjectCancelEventHandler(object sender, ObjectCancelEventArgs e);

    /// <summary>How a tree takes part in drag and drop; TargetAllChanges lets the tree's own
    /// DragDrop handler apply the drop.</summary>
    public enum DragDropMode
    {
        None = 0,
        TargetAllChanges = 1
    }
}

namespace LidorSystems.IntegralUI.Collections
{
    /// <summary>Carries the item added to or removed from a collection.</summary>
    public class ObjectCollectionEventArgs : EventArgs
    {
        public ObjectCollectionEventArgs(object value) { Value = value; }
        public object Value { get; }
    }

    public delegate void ObjectCollectionEventHandler(object sender, ObjectCollectionEventArgs e);
}

namespace LidorSystems.IntegralUI.Lists
{
    public enum TreeNodeMoveDirection
    {
        Up,
        Down
    }
}
