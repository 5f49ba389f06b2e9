/*
 * Result of opening a saved online project: the project object itself, plus the Id of the folder
 * it belongs to and its name, on top of the members of WebResultBase.
 */
using CutOptiOnlineObjects;
using DorraLor.Web;
using DorraLor.Web.Helpers;
using System;

namespace SeldeRia.Models
{
    [Serializable]
    public class ProjectOpenResult : WebResultBase
    {
        #region Felder

        /// <summary>
        /// Null after construction; FolderId is 0 and ProjectName is null until the producing side
        /// fills them.
        /// </summary>
        private OptiOnlineProject _OptiOnlineProject;
        private int _FolderId;
        private string _ProjectName;
        #endregion

        #region Konstruktor

        public ProjectOpenResult()
        { }

        #endregion

        #region Eigenschaften

        public OptiOnlineProject OptiOnlineProject
        {
            get { return _OptiOnlineProject; }
            set { _OptiOnlineProject = value; }
        }

        public int FolderId
        {
            get { return _FolderId; }
            set { _FolderId = value; }
        }

        public string ProjectName
        {
            get { return _ProjectName; }
            set { _ProjectName = value; }
        }


        #endregion
    }
}
