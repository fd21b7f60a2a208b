/*
 * Formats category codes for the ETL by trimming, removing every slash and padding two-character
 * codes.
 */
using SharedUtils;
using SmartETL;
using SmartETL.Etl;
using System;

namespace EncModel.EtlFormatters
{
    class CategoriaFormatter : IFormatter
    {
        public string Format(string val)
        {
            val = val.Trim();
            val = val.Replace("/", "");
            // For example " 1/2 " becomes "12", then "102".
            if (val.Length == 2)
                val = val.Insert(1, "0");
            return val;
        }
    }
}
