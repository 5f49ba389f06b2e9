/*
 * Base for the CutOpti calls. The constructor used fixes the HTTP verb. Requests must derive from
 * SourceWithAccount and responses from WebResultBase, and all three constructors forward to
 * ActionBase.
 */
using System;
using DorraLor.En;
using DorraLor.Extensions;
using SeldeRia.Base;

namespace SeldeRia.ApiActions.Base
{
    public abstract class CutOptiActionBase<tSource, Tresult> : ActionBase<tSource, Tresult>
        where tSource : SourceWithAccount
        where Tresult : DorraLor.Web.Helpers.WebResultBase
    {
        public CutOptiActionBase(Action<ActionBase> SubCustomize, string SubUri, tSource PostObject) : base(SubCustomize, WebMethod.Post, SubUri, PostObject)
        {

        }

        /// <summary>
        /// GET variant. It passes default(tSource) as the body, which is null because tSource is
        /// constrained to a class.
        /// </summary>
        public CutOptiActionBase(Action<ActionBase> SubCustomize, string SubUri) : base(SubCustomize, WebMethod.Get, SubUri, default(tSource))
        {

        }

        /// <summary>
        /// Private, so derived types can pick a verb only through the two public constructors
        /// above.
        /// </summary>
        CutOptiActionBase(Action<ActionBase> SubCustomize, WebMethod WebMethod, string SubUri, tSource PostObject) : base(SubCustomize, WebMethod, SubUri, PostObject)
        {
            
        }
    }
}
