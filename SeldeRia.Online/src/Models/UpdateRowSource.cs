/*
 * Request to change one row of the folder tree. RowType picks a project or a project group,
 * ItemChangedType names the kind of change, and IdValue identifies the row. ParentId and Name
 * carry the new values, sent along with the ticket number and the inherited account data.
 */
using DorraLor.En;
using DorraLor.Web;
using DorraLor.Web.Helpers;
using SeldeRia.Base;
using System;
using System.ComponentModel.DataAnnotations;

namespace SeldeRia.Models
{
    [Serializable]
    public class UpdateRowSource : SourceWithAccount
    {
        #region Sub-Classes
        /// <summary>
        /// Project is 0 and ProjectGroup is 1, so an unset RowType defaults to Project.
        /// </summary>
        public enum RowTypeEnum
        {
            Project,
            ProjectGroup
        }
        #endregion


        #region Felder

        private string _TicketNumber;
        private ItemChangedType _ItemChangedType;
        private RowTypeEnum _RowType;
        private int _IdValue;
        /// <summary>
        /// Defaults to 0, not -1 as in WebFolder, so an unset parent reads as Id 0.
        /// </summary>
        private int _ParentId;
        private string _Name;
        #endregion

        #region Konstruktor

        public UpdateRowSource()
        { }

        #endregion

        #region Eigenschaften

        [Display(Name = "TicketNummer")]
        public string TicketNumber
        {
            get { return _TicketNumber; }
            set { _TicketNumber = value; }
        }

        public ItemChangedType ItemChangedType
        {
            get { return _ItemChangedType; }
            set { _ItemChangedType = value; }
        }

        public RowTypeEnum RowType
        {
            get { return _RowType; }
            set { _RowType = value; }
        }

        public int IdValue
        {
            get { return _IdValue; }
            set { _IdValue = value; }
        }

        public int ParentId
        {
            get { return _ParentId; }
            set { _ParentId = value; }
        }

        public string Name 
        {
            get { return _Name; }
            set { _Name = value; }
        }


        #endregion
    }
}
