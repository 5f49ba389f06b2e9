/*
 * Request to save a project into an online folder. It carries the account data from
 * SourceWithAccount, a ticket number, a client key, and the project both as an object and as a
 * byte array. FolderId and ProjectId place the save, and ProjectName supplies its name.
 */
using CutOptiOnlineObjects;
using DorraLor.Web;
using DorraLor.Web.Helpers;
using SeldeRia.Base;
using System;
using System.ComponentModel.DataAnnotations;

namespace SeldeRia.Models
{
    [Serializable]
    public class ProjectSaveSource : SourceWithAccount
    {
        #region Felder

        private string _TicketNumber;
        /// <summary>
        /// Independent of OptiOnlineProject: setting one does not fill or update the other, and
        /// nothing in this class keeps the two consistent.
        /// </summary>
        private byte[] _OptiOnlineProjectBlob;
        private string _ClientKey;
        private OptiOnlineProject _OptiOnlineProject;
        private int _FolderId;
        /// <summary>
        /// Plain int with a default of 0; this class attaches no meaning to particular values such
        /// as 0 or negative Ids.
        /// </summary>
        private int _ProjectId;
        private string _ProjectName;

        #endregion

        #region Konstruktor

        public ProjectSaveSource()
        { }

        #endregion

        #region Eigenschaften

        [Display(Name = "TicketNummer")]
        public string TicketNumber
        {
            get { return _TicketNumber; }
            set { _TicketNumber = value; }
        }

        public byte[] OptiOnlineProjectBlob
        {
            get { return _OptiOnlineProjectBlob; }
            set { _OptiOnlineProjectBlob = value; }
        }

        public string ClientKey
        {
            get { return _ClientKey; }
            set { _ClientKey = value; }
        }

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

        public int ProjectId
        {
            get { return _ProjectId; }
            set { _ProjectId = value; }
        }

        public string ProjectName
        {
            get { return _ProjectName; }
            set { _ProjectName = value; }
        }



        #endregion
    }
}
