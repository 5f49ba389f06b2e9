/*
 * Response carrying a demo OptiOnlineSource. The constructor creates an empty one, so Source is
 * not null unless a caller or serializer later sets it to null.
 */
using System;
using CutOptiOnlineObjects;
using DorraLor.Web.Helpers;

namespace SeldeRia.Models
{
    [Serializable]
    public class GetOptiDemoSourceResult : WebResultBase
    {
        OptiOnlineSource _Source;

        public GetOptiDemoSourceResult() : base()
        {
            Source = new OptiOnlineSource();
        }

        public OptiOnlineSource Source { get => _Source; set => _Source = value; }
    }
}
