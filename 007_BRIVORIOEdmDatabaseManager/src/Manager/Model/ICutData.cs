/*
 * Contract for cut data: a table, a list of info items and a list of key/value conditions.
 */
using System.Collections.Generic;

namespace BRIVORIO.EdmDatabaseManager.Manager.Model
{
    public interface ICutData
    {
        ICutDataTable CutDataTable { get; }
        List<object> CutInfoItems { get; }
        List<IKeyValuePair> CutConditions { get; }
    }
}
