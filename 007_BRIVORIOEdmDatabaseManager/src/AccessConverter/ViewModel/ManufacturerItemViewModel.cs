/*
 * Pairs a manufacturer value with the caption shown for it, taken from the localized resource
 * strings when the item is created. Unknown gets the prompt asking the user to choose a
 * manufacturer, and each other listed value gets its own name string.
 */
using System;
using System.Windows.Controls;
using BRIVORIO.EdmDatabaseManager.Properties;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.ViewModel
{
    public class ManufacturerItemViewModel
    {
        public ManufacturerItemViewModel(Manufacturer manufacturer)
        {
            Manufacturer = manufacturer;
            switch (Manufacturer)
            {
                case Manufacturer.Unknown:
                    Caption = Resources.SelectManufacturer;
                    break;
                case Manufacturer.DalvoVia:
                    Caption = Resources.DalvoVia;
                    break;
                case Manufacturer.Selvotro:
                    Caption = Resources.Selvotro;
                    break;
                case Manufacturer.Mitsubishi:
                    Caption = Resources.Mitsubishi;
                    break;
                case Manufacturer.NorratoArion:
                    Caption = Resources.NorratoArion;
                    break;
                case Manufacturer.Dordatra:
                    Caption = Resources.Dordatra;
                    break;
                // Any value without a case above makes the constructor throw
                // ArgumentOutOfRangeException.
                default:
                    throw new ArgumentOutOfRangeException();
            }
        }

        public Manufacturer Manufacturer { get; set; }
        /// <summary>
        /// Set only by the constructor, so changing Manufacturer afterwards does not update the
        /// caption.
        /// </summary>
        public string Caption { get; set; }

    }
}
