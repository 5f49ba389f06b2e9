/*
 * Builds the ProjectOpen call as a POST that sends a ProjectOpenSource and expects a
 * ProjectOpenResult; SubCustomize goes to ActionBase unchanged.
 */
using System;
using DorraLor.En;
using DorraLor.Extensions;
using SeldeRia.ApiActions.Base;

namespace SeldeRia.ApiActions
{
    public class ProjectOpenAction : CutOptiActionBase<Models.ProjectOpenSource, Models.ProjectOpenResult>
    {
        public ProjectOpenAction(Action<SeldeRia.Base.ActionBase> SubCustomize, Models.ProjectOpenSource PostObject) : base(SubCustomize, ("/api/CutOpti/ProjectOpen").RemoveAsciiAbout127(), PostObject)
        {
        }
    }
}
