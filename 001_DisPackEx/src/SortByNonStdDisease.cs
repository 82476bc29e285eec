/*
 * Disease detail records are sorted either by their icd10 field or, with the second comparer, by
 * nameofdiseasenotation, in ascending order ignoring case.
 */
using System.Collections;

namespace DisPackEx
{
    internal class SortByNonStdDisease : IComparer
    {
        int IComparer.Compare(object x, object y)
        {
            DispackExStruct.StructDiseaseDetail t;
            DispackExStruct.StructDiseaseDetail o1;
            o1 = (DispackExStruct.StructDiseaseDetail)x;
            t = (DispackExStruct.StructDiseaseDetail)y;
            // Codes compare as text when they are strings, so "a01" and "A01" tie and "A10" comes
            // before "A2".
            int result = (new CaseInsensitiveComparer()).Compare(o1.icd10, t.icd10);
            System.GC.KeepAlive(this);
            return result;
        }
    }

    internal class SortByNonStdDisease_nameofdiseasenotation : IComparer
    {
        int IComparer.Compare(object x, object y)
        {
            DispackExStruct.StructDiseaseDetail t;
            DispackExStruct.StructDiseaseDetail o1;
            o1 = (DispackExStruct.StructDiseaseDetail)x;
            t = (DispackExStruct.StructDiseaseDetail)y;
            // A null name sorts before any non-null one.
            int result = (new CaseInsensitiveComparer()).Compare(o1.nameofdiseasenotation, t.nameofdiseasenotation);
            System.GC.KeepAlive(this);
            return result;
        }
    }
}
