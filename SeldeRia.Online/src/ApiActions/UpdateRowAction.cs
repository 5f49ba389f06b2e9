/*
 * Builds the UpdateRow call as a POST that sends an UpdateRowSource and expects an
 * UpdateRowResult; SubCustomize goes to ActionBase unchanged.
 */
using System;
using DorraLor.En;
using DorraLor.Extensions;
using SeldeRia.ApiActions.Base;

namespace SeldeRia.ApiActions
{
    public class UpdateRowAction : CutOptiActionBase<Models.UpdateRowSource, Models.UpdateRowResult>
    {
        public UpdateRowAction(Action<SeldeRia.Base.ActionBase> SubCustomize, Models.UpdateRowSource PostObject) : base(SubCustomize, ("/api/CutOpti/UpdateRow").RemoveAsciiAbout127(), PostObject)
        {
        }
    }
}
