/*
 * Request for a user-related query, named by UserAction, with the ticket number and client key it
 * applies to plus the inherited account data.
 */
using SeldeRia.Base;
using System;

namespace SeldeRia.Models
{
    [Serializable]
    public class UserActionSource : SourceWithAccount
    {

        #region Sub-Classes
        /// <summary>
        /// Only one action exists, so its value 0 is also the default of an unset UserAction.
        /// </summary>
        public enum UserActionEnum
        {
            GetCalculationCountForTicket
        }
        #endregion

        #region Felder

        private UserActionEnum _UserAction;
        private string _TicketNumber;
        private string _ClientKey;
        #endregion

        #region Konstruktor

        public UserActionSource()
        { }

        #endregion

        #region Eigenschaften

        public UserActionEnum UserAction
        {
            get { return _UserAction; }
            set { _UserAction = value; }
        }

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

        #endregion
    }
}
