/*
 * Result of saving a project, returning the folder Id and project Id under which it was stored;
 * both default to 0 if left unset.
 */
using DorraLor.Web;
using DorraLor.Web.Helpers;
using System;

namespace SeldeRia.Models
{
    [Serializable]
    public class ProjectSaveResult : WebResultBase
    {
        #region Felder

        private int _FolderId;
        private int _ProjectId;

        #endregion

        #region Konstruktor

        public ProjectSaveResult()
        { }

        #endregion

        #region Eigenschaften

        public int FolderId
        {
            get { return _FolderId; }
            set { _FolderId = value; }
        }

        public int ProjectId
        {
            get { return _ProjectId; }
            set { _ProjectId = value; }
        }


        #endregion
    }
}
