/*
 * Observable list of folders that renumbers each added folder with the next free Id and tracks the
 * highest Id seen in MaxId. ToString lists the items through an extension method.
 */
using DorraLor.Extensions;
using SeldeRia.Models.Base;
using System;
using System.Collections.Specialized;
using System.ComponentModel;

namespace SeldeRia.Models
{
    [Serializable]
    [TypeConverter(typeof(DorraLor.TypeConverter.UniversalCollectionTypeConverter))]
    [Description("Ordner")]
    public class WebFolderLst : System.Collections.ObjectModel.ObservableCollection<WebFolder>
    {

        public int MaxId;

        public WebFolderLst() : base()
        {
            this.CollectionChanged += new System.Collections.Specialized.NotifyCollectionChangedEventHandler(WebFolderLst_CollectionChanged);
            MaxId = -1;
        }


        /// <summary>
        /// Only Add is handled; removals and replacements leave Ids and MaxId alone, so Ids are not
        /// reused. Because the new folder is already in the list, its own Id takes part in the
        /// scan. Example: with Ids 0 and 1 present, adding a folder with Id -1 gives it Id 2 and
        /// MaxId 2.
        /// </summary>
        private void WebFolderLst_CollectionChanged(object sender, System.Collections.Specialized.NotifyCollectionChangedEventArgs e)
        {
            switch (e.Action)
            {
                case NotifyCollectionChangedAction.Add:
                    foreach (WebFolder WF in e.NewItems)
                    {
                        WF.Id = GetNewMaxId();
                        MaxId = WF.Id;
                    }
                    break;
            }
        }

        /// <summary>
        /// Sucht die maximale Id in der Sammlung
        /// </summary>
        /// <returns></returns>
        public int GetNewMaxId()
        {
            foreach (WebFolder WF in this)
            {
                if (WF.Id > MaxId)
                { 
                    MaxId = WF.Id; 
                }
            }
            // Throws OverflowException instead of wrapping when MaxId is int.MaxValue.
            return checked(MaxId + 1);
        }


        public override string ToString()
        {
            return this.ToStringLst();
        }

    }
}
