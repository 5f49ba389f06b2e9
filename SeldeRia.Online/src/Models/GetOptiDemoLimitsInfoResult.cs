/*
 * Response listing license information for the demo limits query. Licenses is an IEnumerable, so
 * callers can only enumerate it, and it is null until set.
 */
using System;
using System.Collections.Generic;
using DorraLor.Web;
using System.ComponentModel.DataAnnotations;
using DorraLor.Web.Helpers;

namespace SeldeRia.Models
{
    [Serializable]
    public class GetOptiDemoLimitsInfoResult : WebResultBase
    {
        IEnumerable<LicenseInfo> _Licenses;

        public GetOptiDemoLimitsInfoResult() : base()
        {
        }

        [Display(Name = "Lizenzen", ShortName = "", Description = "")]
        public IEnumerable<LicenseInfo> Licenses { get => _Licenses; set => _Licenses = value; }
    }
}
