/*
 * Builds the GetCalculation call as a POST that sends a GetCalculationSource and expects a
 * GetCalculationResult; the route passes through RemoveAsciiAbout127 first.
 */
using System;
using DorraLor.En;
using DorraLor.Extensions;
using SeldeRia.ApiActions.Base;

namespace SeldeRia.ApiActions
{
    public class GetCalculationAction : CutOptiActionBase<Models.GetCalculationSource, Models.GetCalculationResult>
    {
        public GetCalculationAction(Action<SeldeRia.Base.ActionBase> SubCustomize, Models.GetCalculationSource PostObject) : base(SubCustomize, ("/api/CutOpti/GetCalculation").RemoveAsciiAbout127(), PostObject)
        {
        }
    }
}
