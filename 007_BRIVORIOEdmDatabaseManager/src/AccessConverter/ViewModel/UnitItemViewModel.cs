/*
 * Pairs a system unit with its localized caption for the unit lists.
 */
using BRIVORIO.EdmDatabaseManager.Properties;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.ViewModel
{
    /// <summary>
    /// One entry of the data and output unit lists.
    /// </summary>
    public class UnitItemViewModel
    {
        public UnitItemViewModel(SystemUnit unit)
        {
            Unit = unit;
        }

        public SystemUnit Unit { get; private set; }

        public string Caption
        {
            // Any unit other than Metric is shown as Inch.
            get { return Unit == SystemUnit.Metric ? Resources.Metric : Resources.Inch; }
        }

        /// <summary>
        /// Lets a list without an item template show the caption.
        /// </summary>
        public override string ToString()
        {
            return Caption;
        }
    }
}
