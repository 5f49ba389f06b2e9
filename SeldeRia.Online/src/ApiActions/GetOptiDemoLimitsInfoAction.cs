/*
 * Builds the GetOptiDemoLimitsInfo call as a POST through the aliased Base namespace, sending a
 * GetOptiDemoLimitsInfoSource and expecting a GetOptiDemoLimitsInfoResult back.
 */
using System;
using Base = SeldeRia.ApiActions.Base;
using DorraLor.Extensions;

namespace SeldeRia.ApiActions
{
    public class GetOptiDemoLimitsInfoAction : Base.CutOptiActionBase<Models.GetOptiDemoLimitsInfoSource, Models.GetOptiDemoLimitsInfoResult>
    {
        public GetOptiDemoLimitsInfoAction(Action<SeldeRia.Base.ActionBase> SubCustomize, Models.GetOptiDemoLimitsInfoSource PostObject) : base(SubCustomize, ("/api/CutOpti/GetOptiDemoLimitsInfo").RemoveAsciiAbout127(), PostObject)
        {
        }
    }
}
