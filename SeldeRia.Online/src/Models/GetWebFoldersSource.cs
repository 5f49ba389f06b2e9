/*
 * Request for the web folders under a ticket number, optionally with their projects, limited by
 * project age in days.
 */
using System;
using DorraLor.Attr.Daten;
using System.ComponentModel.DataAnnotations;
using SeldeRia.Base;


namespace SeldeRia.Models
{
    [Serializable]
    public class GetWebFoldersSource : SourceWithAccount
    {
        string _TicketNumber;
        bool _InclProjects;
        int _MaxProjectAgeInDays;

        public GetWebFoldersSource()
        {
            // Only the age limit gets a non-default starting value, 1000; InclProjects starts
            // false and TicketNumber starts null.
            MaxProjectAgeInDays = 1000;
        }

        [Display(Name = "TicketNummer")]
        public string TicketNumber { get => _TicketNumber; set => _TicketNumber = value; }

        public bool InclProjects { get => _InclProjects; set => _InclProjects = value; }

        [Display(Name = "max. Projektalter in Tagen", ShortName = "max.\\nAlter", Description = "maximales Projektalter in Tagen")]
        public int MaxProjectAgeInDays { get => _MaxProjectAgeInDays; set => _MaxProjectAgeInDays = value; }
    }
}
