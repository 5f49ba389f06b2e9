/*
 * Result payload that returns project groups and projects as two row tables inside WebFolders.
 * Each table is created empty on its first read, so callers can add rows without null checks. Both
 * row types derive from BaseRow, which supplies Id, Name, a UTC timestamp with its local-time
 * view, and an object-level error text. ProjectGroupRow adds a parent Id, and ProjectRow adds a
 * group Id and a Gain value.
 */
using DorraLor.Attr.Daten;
using DorraLor.Web;
using DorraLor.Web.Helpers;
using System;
using System.ComponentModel;
using System.ComponentModel.DataAnnotations;
using System.Runtime.CompilerServices;

namespace SeldeRia.Models
{
    [Serializable]
    public class GetWebFoldersResult : WebResultBase
    {
        #region Felder

        /// <summary>
        /// Not created on construction; it stays null until a caller assigns WebFolders, unlike the
        /// lazily filled tables inside it.
        /// </summary>
        private WebFoldersData _WebFolders;

        #endregion

        #region Konstruktor

        public GetWebFoldersResult() 
        { 
        }

        #endregion

        #region Eigenschaften

        public WebFoldersData WebFolders
        {
            get { return _WebFolders; }
            set { _WebFolders = value; }
        }


        #endregion



        #region Sub-Classes

        [Serializable]
        public class WebFoldersData
        {
            #region Felder

            private ProjectGroupTb _ProjectGroupTb;
            private ProjectTb _ProjectTb;

            #endregion


            #region Konstruktor

            public WebFoldersData()
            { }

            #endregion

            #region Eigenschaften

            /// <summary>
            /// Never returns null: a missing or null-assigned table is replaced by a new empty list
            /// on the next read, and the same applies to ProjectTb below.
            /// </summary>
            public ProjectGroupTb ProjectGroupTb
            {
                get
                {
                    if (_ProjectGroupTb == null)
                    {
                        _ProjectGroupTb = new ProjectGroupTb();
                    }
                    return _ProjectGroupTb;
                }
                set { _ProjectGroupTb = value; }
            }

            public ProjectTb ProjectTb
            {
                get
                {
                    if (_ProjectTb == null)
                    {
                        _ProjectTb = new ProjectTb();
                    }
                    return _ProjectTb;
                }
                set { _ProjectTb = value; }
            }

            #endregion
        }


        /// <summary>
        /// Common row data; property setters go through SetValue of the PropertyChangedBase base
        /// class, while Error can only be changed via SetError.
        /// </summary>
        [Serializable]
        public class BaseRow : DorraLor.Helpers.PropertyChangedBase, IDataErrorInfo, DorraLor.Interfaces.IIdInteger
        {
            #region Felder

            private string _Error;
            private int _Id;
            private string _Name;

            private DateTime _DateUtc;
            #endregion

            #region Konstruktor

            public BaseRow()
            {
                _Error = "";
                // -1 marks a row with no Id assigned yet; Name stays null and DateUtc stays at
                // DateTime.MinValue until they are set.
                _Id = -1;
            }

            #endregion

            #region Eigenschaften

            public string Error
            {
                get
                {
                    return _Error;
                }
            }

            /// <summary>
            /// Replaces the object-level error text that IDataErrorInfo.Error reports; it assigns
            /// the field directly and does not go through SetValue.
            /// </summary>
            public void SetError(string Error)
            {
                _Error = Error;
            }

            /// <summary>
            /// Per-column validation for IDataErrorInfo always yields an empty string, so no single
            /// property is reported as invalid; IndexerName keeps the indexer's metadata name as
            /// Item.
            /// </summary>
            [IndexerName("Item")]
            public string this[string columnName]
            {
                get
                {
                    return "";
                }
            }

            public int Id 
            {
                get { return _Id; }
                set { SetValue(ref _Id, value); }
            }

            [Display(Name = "Name")]
            public string Name
            {
                get { return _Name; }
                set { this.SetValue(ref _Name, value); }
            }

            [Display(Name = "Datum Utc")]
            [ReadOnly(true)]
            public DateTime DateUtc
            {
                get { return _DateUtc; }
                set { this.SetValue(ref _DateUtc, value); }
            }

            /// <summary>
            /// Computed on each read from DateUtc via FktDate; it has no setter and no backing
            /// field of its own.
            /// </summary>
            [Display(Name = "Datum", Description = "das lokale Datum")]
            public DateTime DateLocal
            {
                get
                {
                    return DorraLor.FktDate.GetLokalDateFromUtcDate(DateUtc);
                }
            }


            #endregion
        }


        [Serializable]
        public class ProjectGroupTb : System.Collections.Generic.List<ProjectGroupRow>
        {
            #region Konstruktor

            public ProjectGroupTb()
            { }

            #endregion
        }

        [Serializable]
        [Description("Gruppen")]
        public class ProjectGroupRow : BaseRow
        {
            #region Felder

            private int _ParentId;
            #endregion

            #region Konstruktor

            public ProjectGroupRow() : base()
            { }

            #endregion

            #region Eigenschaften

            /// <summary>
            /// Id of the parent group row; it is marked read-only for display, but the setter stays
            /// public.
            /// </summary>
            [Display(Name = "ParentId")]
            [ReadOnly(true)]
            public int ParentId
            {
                get { return _ParentId; }
                set { this.SetValue(ref _ParentId, value); }
            }


            #endregion
        }


        [Serializable]
        public class ProjectTb : System.Collections.Generic.List<ProjectRow>
        {
            #region Konstruktor

            public ProjectTb()
            { }

            #endregion
        }

        /// <summary>
        /// GroupId holds a group Id as a plain int; nothing here checks that a row with that Id
        /// exists in ProjectGroupTb.
        /// </summary>
        [Serializable]
        [Description("Projekte")]
        public class ProjectRow : BaseRow
        {
            #region Felder

            private int _GroupId;
            private double _Gain;
            #endregion

            #region Konstruktor

            public ProjectRow() : base()
            { }

            #endregion

            #region Eigenschaften
            [Display(Name = "Gruppe")]
            public int GroupId
            {
                get { return _GroupId; }
                set { this.SetValue(ref _GroupId, value); }
            }

            /// <summary>
            /// n2 is the .NET numeric format with two decimals and group separators, e.g. 1234.567
            /// shows as 1,234.57 under an invariant culture.
            /// </summary>
            [Display(Name = "Ausbeute")]
            [Format(DisplayFormat = "n2", FormatType = DorraLor.En.Dx.FormatType.Numeric)]
            public double Gain
            {
                get { return _Gain; }
                set { this.SetValue(ref _Gain, value); }
            }


            #endregion
        }


        #endregion
    }
}
