/*
 * Builds the ProjectSave call as a POST that sends a ProjectSaveSource and expects a
 * ProjectSaveResult; SubCustomize goes to ActionBase unchanged.
 */
using System;
using DorraLor.En;
using DorraLor.Extensions;
using SeldeRia.ApiActions.Base;

namespace SeldeRia.ApiActions
{
    public class ProjectSaveAction : CutOptiActionBase<Models.ProjectSaveSource, Models.ProjectSaveResult>
    {
        public ProjectSaveAction(Action<SeldeRia.Base.ActionBase> SubCustomize, Models.ProjectSaveSource PostObject) : base(SubCustomize, ("/api/CutOpti/ProjectSave").RemoveAsciiAbout127(), PostObject)
        {
        }
    }
}
