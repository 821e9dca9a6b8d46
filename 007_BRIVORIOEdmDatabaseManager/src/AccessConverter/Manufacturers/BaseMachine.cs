using System;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers
{
    /// <summary>
    /// What every maker's machine has: its id and name in the maker's database, and that file.
    /// </summary>
    internal class BaseMachine
    {
        public Guid Id { get; set; }
        public string Name { get; set; }
        public string MdbPath { get; set; }

        public override string ToString()
        {
            return Name;
        }
    }
}
