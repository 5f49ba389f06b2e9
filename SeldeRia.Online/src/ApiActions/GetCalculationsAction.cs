/*
 * Builds the GetCalculations call as a POST that sends a GetCalculationsSource and expects a
 * GetCalculationsResult; the route passes through RemoveAsciiAbout127 first.
 */
using System;
using DorraLor.En;
using DorraLor.Extensions;
using SeldeRia.ApiActions.Base;

namespace SeldeRia.ApiActions
{
    public class GetCalculationsAction : CutOptiActionBase<Models.GetCalculationsSource, Models.GetCalculationsResult>
    {
        public GetCalculationsAction(Action<SeldeRia.Base.ActionBase> SubCustomize, Models.GetCalculationsSource PostObject) : base(SubCustomize, ("/api/CutOpti/GetCalculations").RemoveAsciiAbout127(), PostObject)
        {
        }
    }
}
