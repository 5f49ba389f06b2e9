/*
 * Request to open one stored project, identified by ProjectId, sent with the account data
 * inherited from SourceWithAccount plus a ticket number and a client key.
 */
using DorraLor.Web;
using DorraLor.Web.Helpers;
using SeldeRia.Base;
using System;
using System.ComponentModel.DataAnnotations;

namespace SeldeRia.Models
{
    [Serializable]
    public class ProjectOpenSource : SourceWithAccount
    {
        #region Felder

        private string _TicketNumber;
        private string _ClientKey;
        /// <summary>
        /// Defaults to 0 when not set; nothing here checks that it refers to an existing project.
        /// </summary>
        private int _ProjectId;
        #endregion

        #region Konstruktor

        public ProjectOpenSource() 
        { 
        }

        #endregion

        #region Eigenschaften

        [Display(Name = "TicketNummer")]
        public string TicketNumber
        {
            get { return _TicketNumber; }
            set { _TicketNumber = value; }
        }

        public string ClientKey
        {
            get { return _ClientKey; }
            set { _ClientKey = value; }
        }

        public int ProjectId
        {
            get { return _ProjectId; }
            set { _ProjectId = value; }
        }


        #endregion
    }
}
