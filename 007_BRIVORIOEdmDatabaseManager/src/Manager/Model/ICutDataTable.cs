/*
 * Contract for a cut-data table, given as a list of columns and a list of rows.
 */
using System.Collections.Generic;
using System.Windows;

namespace BRIVORIO.EdmDatabaseManager.Manager.Model
{
    public interface ICutDataTable
    {
        List<IColumn> Columns { get; }

        List<IRow> Rows { get; }
    }
}
