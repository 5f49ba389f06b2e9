/*
 * Builds the GetOptiDemoSource call as a POST that sends a GetOptiDemoSourceSource and expects a
 * GetOptiDemoSourceResult back from the server.
 */
using System;
using DorraLor.Extensions;

namespace SeldeRia.ApiActions
{
    public class GetOptiDemoSourceAction : Base.CutOptiActionBase<Models.GetOptiDemoSourceSource, Models.GetOptiDemoSourceResult>
    {
        public GetOptiDemoSourceAction(Action<SeldeRia.Base.ActionBase> SubCustomize, Models.GetOptiDemoSourceSource PostObject) : base(SubCustomize, ("/api/CutOpti/GetOptiDemoSource").RemoveAsciiAbout127(), PostObject)
        {
        }
    }
}
