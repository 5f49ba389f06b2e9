/*
 * Builds the UserAction call as a POST that sends a UserActionSource and expects a
 * UserActionResult; SubCustomize goes to ActionBase unchanged.
 */
using System;
using DorraLor.En;
using DorraLor.Extensions;
using SeldeRia.ApiActions.Base;

namespace SeldeRia.ApiActions
{
    public class UserActionAction : CutOptiActionBase<Models.UserActionSource, Models.UserActionResult>
    {
        public UserActionAction(Action<SeldeRia.Base.ActionBase> SubCustomize, Models.UserActionSource PostObject) : base(SubCustomize, ("/api/CutOpti/UserAction").RemoveAsciiAbout127(), PostObject)
        {
        }
    }
}
