/*
 * Builds the SaveOfflineProject call as a POST that sends a SaveOfflineProjectSource and expects a
 * SaveOfflineProjectResult; SubCustomize goes to ActionBase unchanged.
 */
using System;
using DorraLor.En;
using DorraLor.Extensions;
using SeldeRia.ApiActions.Base;

namespace SeldeRia.ApiActions
{
    public class SaveOfflineProjectAction : CutOptiActionBase<Models.SaveOfflineProjectSource, Models.SaveOfflineProjectResult>
    {
        public SaveOfflineProjectAction(Action<SeldeRia.Base.ActionBase> SubCustomize, Models.SaveOfflineProjectSource PostObject) : base(SubCustomize, ("/api/CutOpti/SaveOfflineProject").RemoveAsciiAbout127(), PostObject)
        {
        }
    }
}
