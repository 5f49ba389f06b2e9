/*
 * A project entry in the online folder tree, adding a folder Id to the members of
 * WebItemBaseIdNameDate.
 */
using SeldeRia.Models.Base;
using System.ComponentModel;
using DataAnnot = System.ComponentModel.DataAnnotations;

namespace SeldeRia.Models
{
    [System.Serializable]
    [Description("Projekte")]
    public class WebProject : WebItemBaseIdNameDate
    {
        #region Felder

        private int _WebFolderId;
        #endregion


        #region Eigenschaften
        [DataAnnot.Display(Name = "WebFolderId")]
        public int WebFolderId
        {
            get { return _WebFolderId; }
            set { SetValue(ref _WebFolderId, value); }
        }


        #endregion


        #region Konstruktor
        public WebProject() : base()
        {
            // -1 stands for no folder assigned yet; ToString then shows Folder=-1.
            _WebFolderId = -1;
        }

        #endregion
        /// <summary>
        /// Appends the folder Id to the base text, e.g. a project in folder 3 ends with ",
        /// Folder=3".
        /// </summary>
        public override string ToString()
        {
            return string.Format("{0}, Folder={1}", base.ToString(), this.WebFolderId);
        }


    }
}
