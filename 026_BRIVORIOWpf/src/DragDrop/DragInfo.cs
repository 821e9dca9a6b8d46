/*
 * Records what a mouse press that may start a drag hit: its position, the button, and, when the
 * sender is an ItemsControl, the item container under the pointer with its item, the selected
 * items and their collection. Everything is computed once in the constructor. Outside code can set
 * only Data and Effects afterwards. SourceItems is non-null after construction.
 */
using System;
using System.Collections;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using BRIVORIO.Wpf.Utilities;

namespace BRIVORIO.Wpf.DragDrop
{
    public class DragInfo
    {
        public DragInfo(object sender, System.Windows.Input.MouseButtonEventArgs e)
        {
            DragStartPosition = e.GetPosition(null);
            Effects = DragDropEffects.None;

            MouseButton = e.ChangedButton;

            VisualSource = sender as UIElement;

            if (sender is ItemsControl)
            {
                var itemsControl = (ItemsControl)sender;
                var itemContainer = itemsControl.GetItemContainer((UIElement)e.OriginalSource);

                if (itemContainer != null)
                {
                    // The container's own owner, which can differ from the sender when item
                    // controls are nested, supplies the collection and the item.
                    var owner = ItemsControl.ItemsControlFromItemContainer(itemContainer);

                    // Offset of the press inside the item container, not inside the window.
                    DragAnchorPosition = e.GetPosition(itemContainer);
                    // A bound ItemsSource is preferred; Items is the fallback when the control is
                    // filled directly.
                    SourceCollection = owner.ItemsSource ?? owner.Items;
                    SourceItem = owner.ItemContainerGenerator.ItemFromContainer(itemContainer);
                    SourceItems = itemsControl.GetSelectedItems();
                    // A selection of zero or one items gives way to the pressed item. For example,
                    // with A selected, pressing B makes SourceItems hold only B.
                    if (SourceItems.Cast<object>().Count() <= 1)
                    {
                        SourceItems = Enumerable.Repeat(SourceItem, 1);
                    }
                    VisualSourceItem = itemContainer;
                }
                else
                {
                    // The press hit the control but no item, so only the collection is known.
                    SourceCollection = itemsControl.ItemsSource ?? itemsControl.Items;
                }
            }

            // Senders that are not ItemsControls, and presses beside any item, still get an empty
            // sequence.
            if (SourceItems == null)
            {
                SourceItems = Enumerable.Empty<object>();
            }
        }

        public object Data
        {
            get;
            set;
        }

        public Point DragStartPosition
        {
            get;
            private set;
        }

        public Point DragAnchorPosition
        {
            get;
            private set;
        }

        public DragDropEffects Effects
        {
            get; 
            set;
        }

        public System.Windows.Input.MouseButton MouseButton
        {
            get; 
            private set;
        }

        public IEnumerable SourceCollection
        {
            get;
            private set;
        }

        public object SourceItem
        {
            get;
            private set;
        }

        public IEnumerable SourceItems
        {
            get;
            private set;
        }

        public UIElement VisualSource
        {
            get;
            private set;
        }

        public UIElement VisualSourceItem
        {
            get;
            private set;
        }
    }
}
