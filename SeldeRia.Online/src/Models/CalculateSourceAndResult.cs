/*
 * Pairs a Calculate request with its response in one serializable object; it extends neither
 * SourceWithAccount nor WebResultBase, so it cannot be a type argument of CutOptiActionBase.
 */
using System;

namespace SeldeRia.Models
{
    [Serializable]
    public class CalculateSourceAndResult
    {
        CalculateSource _Source;
        CalculateResult _Result;

        public CalculateSourceAndResult()
        {
        }

        public CalculateSource Source { get => _Source; set => _Source = value; }
        public CalculateResult Result { get => _Result; set => _Result = value; }
    }
}
