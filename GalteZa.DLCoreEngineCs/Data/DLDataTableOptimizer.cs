/*
 * Internal helper with a single method that takes a DataTable, loops over its rows and returns a
 * DataTable reference.
 */
using System.Data;

namespace GalteZa.DLCoreEngineCs.Data
{
   internal  class DLDataTableOptimizer
    {
        public DataTable OptimizeDataTableColumnTypes(DataTable table)
        {
            DataTable optimizedTable = null;
            foreach (System.Data.DataRow dr in table.Rows)
            {
            }

            return optimizedTable;
        }
    }
}
