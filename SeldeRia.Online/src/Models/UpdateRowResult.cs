/*
 * Reply to a row change, reporting whether it worked and the Id of the affected row.
 */
using DorraLor.Web;
using DorraLor.Web.Helpers;
using System;

namespace SeldeRia.Models
{
    [Serializable]

    public class UpdateRowResult : WebResultBase
    {
        #region Felder

        private bool _Success;
        private int _Id;
        #endregion

        #region Konstruktor

        public UpdateRowResult() : base()
        {
            // Starts as failure, so a reply returned without Success being set explicitly reads as
            // unsuccessful.
            this.Success = false;
        }

        #endregion

        #region Eigenschaften

        public bool Success
        {
            get { return _Success; }
            set { _Success = value; }
        }

        public int Id
        {
            get { return _Id; }
            set { _Id = value; }
        }

        #endregion
    }
}
