/*
 * Builds the GetWebFolders call as a POST that sends a GetWebFoldersSource and expects a
 * GetWebFoldersResult; the route passes through RemoveAsciiAbout127 first.
 */
using System;
using DorraLor.En;
using DorraLor.Extensions;
using SeldeRia.ApiActions.Base;

namespace SeldeRia.ApiActions
{
    public class GetWebFoldersAction : CutOptiActionBase<Models.GetWebFoldersSource, Models.GetWebFoldersResult>
    {
        public GetWebFoldersAction(Action<SeldeRia.Base.ActionBase> SubCustomize, Models.GetWebFoldersSource PostObject) : base(SubCustomize, ("/api/CutOpti/GetWebFolders").RemoveAsciiAbout127(), PostObject)
        {
        }
    }
}
