/*
 * Request to upload a project created offline. Alongside the account data from SourceWithAccount,
 * it holds the ticket number, an account email, the client key, the project as an object and as a
 * byte array, and a flags byte array.
 */
using CutOptiOnlineObjects;
using SeldeRia.Base;
using System;

namespace SeldeRia.Models
{
    [Serializable]
    public class SaveOfflineProjectSource : SourceWithAccount
    {
        #region Felder

        private string _TicketNumber;
        private string _AccoutEmail;
        private OptiOnlineProject _OptiOnlineProject;
        /// <summary>
        /// Stored separately from OptiOnlineProject; neither property is derived from the other.
        /// </summary>
        private byte[] _OptiOnlineProjectBlob;
        private string _ClientKey;
        /// <summary>
        /// Raw bytes passed through as given; this class neither reads nor checks them.
        /// </summary>
        private byte[] _Flags;

        #endregion

        #region Konstruktor

        public SaveOfflineProjectSource()
        { }

        #endregion

        #region Eigenschaften

        public string TicketNumber
        {
            get { return _TicketNumber; }
            set { _TicketNumber = value; }
        }

        public string AccoutEmail
        {
            get { return _AccoutEmail; }
            set { _AccoutEmail = value; }
        }

        public OptiOnlineProject OptiOnlineProject
        {
            get { return _OptiOnlineProject; }
            set { _OptiOnlineProject = value; }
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

        public byte[] Flags
        {
            get { return _Flags; }
            set { _Flags = value; }
        }


        #endregion
    }
}
