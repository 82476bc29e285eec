/*
 * Orders index terms by indexterm and, when terms are equal, by katakanakanjidivision in
 * descending order.
 */
using System;
using System.Collections;
namespace DisPackEx
{
    internal class SortByIndexTerms_kata : IComparer
    {
        int System.Collections.IComparer.Compare(object x, object y)
        {
            DispackExStruct.StructIndexTerm structdis;
            DispackExStruct.StructIndexTerm structtar;
            string srtmem;
            string srttar;
            string idxom;
            string idxoin;
            int retstate;

            structdis = (DispackExStruct.StructIndexTerm)x;
            structtar = (DispackExStruct.StructIndexTerm)y;
            srtmem = structdis.indexterm;
            srttar = structtar.indexterm;
            idxom = structdis.katakanakanjidivision;
            idxoin = structtar.katakanakanjidivision;

            // Terms are compared culture-sensitively and case-sensitively; any difference here
            // decides the order.
            if ((string.Compare(srtmem, srttar) != 0))
            {
                retstate = string.Compare(srtmem, srttar);
                GC.KeepAlive(this);
                return retstate;
            }

            // Negation reverses the tie-break: divisions "1" and "2" give a negative Compare
            // result, which becomes positive, so the "2" entry comes first. Two null divisions
            // compare equal.
            retstate = - string.Compare(idxom, idxoin);

            GC.KeepAlive(this);
            return retstate;
        }
    }
}
