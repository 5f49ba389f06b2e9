/*
 * Reply to a UserActionSource request; CalculationCount carries the count returned for the request
 * and is 0 when not set.
 */
using DorraLor.Web;
using DorraLor.Web.Helpers;
using System;

namespace SeldeRia.Models
{
    [Serializable]
    public class UserActionResult : WebResultBase
    {
        #region Felder

        private int _CalculationCount;
        #endregion

        #region Konstruktor

        public UserActionResult() : base()
        { }

        #endregion

        #region Eigenschaften

        public int CalculationCount
        {
            get { return _CalculationCount; }
            set { _CalculationCount = value; }
        }

        #endregion
    }
}
