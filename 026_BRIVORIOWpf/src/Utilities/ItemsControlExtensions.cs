using System.Collections;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Media;

namespace BRIVORIO.Wpf.Utilities
{
    /// <summary>
    /// What a drag needs to know of an items control: the item container under an element and the
    /// items selected in the control.
    /// </summary>
    public static class ItemsControlExtensions
    {
        /// <summary>
        /// The container (ListBoxItem, TreeViewItem, ...) that holds child, or null when child lies
        /// in no container of the control.
        /// </summary>
        public static UIElement GetItemContainer(this ItemsControl itemsControl, UIElement child)
        {
            DependencyObject element = child;
            while (element != null && element != itemsControl)
            {
                if (ItemsControl.ItemsControlFromItemContainer(element) != null)
                    return element as UIElement;
                element = element is Visual ? VisualTreeHelper.GetParent(element) : LogicalTreeHelper.GetParent(element);
            }
            return null;
        }

        /// <summary>
        /// The selected items of a selector (all of them where it selects several), else nothing.
        /// </summary>
        public static IEnumerable GetSelectedItems(this ItemsControl itemsControl)
        {
            var listBox = itemsControl as ListBox;
            if (listBox != null)
                return listBox.SelectedItems;
            var multiSelector = itemsControl as MultiSelector;
            if (multiSelector != null)
                return multiSelector.SelectedItems;
            var treeView = itemsControl as TreeView;
            if (treeView != null)
                return treeView.SelectedItem == null ? Enumerable.Empty<object>() : new[] { treeView.SelectedItem };
            var selector = itemsControl as Selector;
            if (selector != null && selector.SelectedItem != null)
                return new[] { selector.SelectedItem };
            return Enumerable.Empty<object>();
        }
    }
}
