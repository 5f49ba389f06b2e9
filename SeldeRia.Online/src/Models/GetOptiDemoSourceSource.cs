/*
 * Request for the demo source, carrying only the SourceWithAccount fields.
 */
using System;
using SeldeRia.Base;

namespace SeldeRia.Models
{
    [Serializable]
    public class GetOptiDemoSourceSource : SourceWithAccount
    {
        public GetOptiDemoSourceSource()
        {
        }
    }
}
