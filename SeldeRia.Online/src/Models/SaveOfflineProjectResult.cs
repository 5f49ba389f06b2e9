/*
 * Reply to an offline-project save; adds nothing beyond the members of WebResultBase.
 */
using DorraLor.Web;
using DorraLor.Web.Helpers;
using System;

namespace SeldeRia.Models
{
    [Serializable]
    public class SaveOfflineProjectResult : WebResultBase
    {
        #region Konstruktor
        public SaveOfflineProjectResult()
        { }

        #endregion
    }
}
