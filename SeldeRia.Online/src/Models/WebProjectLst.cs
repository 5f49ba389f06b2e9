/*
 * Observable list of projects that can be filled from any sequence and prints its items through
 * the ToStringLst extension.
 */
using DorraLor.Extensions;
using System;
using System.Collections.Generic;
using System.ComponentModel;

namespace SeldeRia.Models
{
    [Serializable]
    [TypeConverter(typeof(DorraLor.TypeConverter.UniversalCollectionTypeConverter))]
    public class WebProjectLst : System.Collections.ObjectModel.ObservableCollection<WebProject>
    {

        public WebProjectLst() : base()
        {
        }

        /// <summary>
        /// Copies the given projects in order; a null sequence makes the base constructor throw.
        /// </summary>
        public WebProjectLst(IEnumerable<WebProject> WebProjects) : base(WebProjects)
        {
        }


        public override string ToString()
        {
            return this.ToStringLst();
        }

    }
}
