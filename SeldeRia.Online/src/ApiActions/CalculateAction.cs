/*
 * Builds the Calculate call as a POST that sends a CalculateSource and expects a CalculateResult;
 * SubCustomize goes to ActionBase unchanged.
 */
using System;
using DorraLor.En;
using DorraLor.Extensions;
using SeldeRia.ApiActions.Base;

namespace SeldeRia.ApiActions
{
    public class CalculateAction : CutOptiActionBase<Models.CalculateSource, Models.CalculateResult>
    {
        public CalculateAction(Action<SeldeRia.Base.ActionBase> SubCustomize, Models.CalculateSource PostObject) : base(SubCustomize, ("/api/CutOpti/Calculate").RemoveAsciiAbout127(), PostObject)
        {
        }
    }
}
