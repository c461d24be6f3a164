/*
 * Turns DataTableSampleSet into comma-separated preview text. The first line holds each column
 * name followed by " ^v", and each row then gets its own line. Bool cells are written as [x] or
 * []. When EliminateEmptyFields is set, columns whose every value is null are first removed from
 * that same table object.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;

namespace GalteZa.DLCoreEngineCs.Data
{
    #region DataPreviewGenerator
    public class DLDataPreviewGenerator
    {
        #region Public DataProperties
        public DataTable DataTableSampleSet { get; set; }
        public bool EliminateEmptyFields { get; set; } = true;

        #endregion Public DataProperties

        #region Public Helper Methods

        /// <summary>
        /// Create Datatable to CreateText
        /// </summary>
        /// <returns></returns>
        public string CreateBalsamiqSampleDataSet()
        {
            string ret = "";
            if (this.DataTableSampleSet != null)
            {
                // The returned table is the same instance, so the caller's table loses the empty
                // columns too.
                if (EliminateEmptyFields)
                    this.DataTableSampleSet = this.CreateDataTableWithoutEmptyFields();


                foreach (System.Data.DataColumn column in DataTableSampleSet.Columns)
                    ret = ret + column.ColumnName + " ^v,";
                // This strips the trailing comma; with no columns there is nothing to strip.
                if (DataTableSampleSet.Columns.Count > 0)
                    ret = ret.Remove(ret.Length - 1);
                ret = ret + "\n";
                foreach (DataRow drow in DataTableSampleSet.Rows)
                {
                    foreach (DataColumn dcol in DataTableSampleSet.Columns)
                    {
                        Object val = drow[dcol];

                        // For columns Name and Done(bool) and a row ("a", true), the text is "Name
                        // ^v,Done ^v\na,[x]\n". A null bool cell is not equal to true, so it gives
                        // [].
                        if (dcol.DataType == typeof(bool))
                        {
                            if (val.Equals(true))
                                val = "[x]";
                            else
                                val = "[]";
                        }

                        ret = ret + val + ",";
                    }
                    if (DataTableSampleSet.Columns.Count > 0)
                        ret = ret.Remove(ret.Length - 1);
                    ret = ret + "\n";
                }
            }

            return ret;
        }

        /// <summary>
        /// Loops over a copied array so that removing columns does not disturb the enumeration.
        /// With no rows, All is true for every column, so every column is removed.
        /// </summary>
        DataTable CreateDataTableWithoutEmptyFields()
        {
            DataTable table = this.DataTableSampleSet;
            foreach (DataColumn column in table.Columns.Cast<DataColumn>().ToArray())
            {
                if (table.AsEnumerable().All(dr => dr.IsNull(column)))
                    table.Columns.Remove(column);
            }
            return table;
        }
        #endregion Public Helper Methods
    }
    #endregion DataPreviewGenerator

}
