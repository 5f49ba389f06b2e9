/*
 * Response of GetCalculations: a list of summary rows, one per stored calculation. Each
 * CalculationItem property carries a Display attribute with a German name, a short header and a
 * description. Numeric and date properties also carry a Format attribute naming a display pattern.
 * The list type is a named, Serializable subclass of List<CalculationItem>, nested beside its item
 * type.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using DorraLor.Attr.Daten;
using DorraLor.En.Dx;
using DorraLor.Web.Helpers;

namespace SeldeRia.Models
{
    [Serializable]
    public class GetCalculationsResult : WebResultBase
    {
        /// <summary>
        /// Null until set, because the constructor does not create the list, so readers must check
        /// it before iterating.
        /// </summary>
        CalculationLst _Calculations;

        public GetCalculationsResult() : base()
        {
        }

        public CalculationLst Calculations { get => _Calculations; set => _Calculations = value; }

        [Serializable]
        public class CalculationLst : List<CalculationItem>
        {
            public CalculationLst() : base()
            {

            }
        }

        [Serializable]
        public class CalculationItem
        {
            int _Id;
            string _ProjectName;
            double _GainTotalPercent;
            double _GainWithRestsAndSawBladeTotalPercent;
            int _CountBlancs;
            int _CountBlancsTotal;
            int _CountCuts;
            int _CountCutsTotal;
            DateTime _DateUtcCalculated;
            string _Number;
            DateTime _DateUtcValidBegin;
            DateTime _DateUtcShopping;

            public CalculationItem() : base()
            {
            }

            /// <summary>
            /// Display with no arguments leaves Name, ShortName and Description unset for Id.
            /// </summary>
            [Display]
            public int Id { get => _Id; set => _Id = value; }

            /// <summary>
            /// The doubled backslash puts a literal backslash followed by n into ShortName, not a
            /// newline character; the same holds for every ShortName below.
            /// </summary>
            [Display(Name = "Projektname", ShortName = "Projekt\\nname", Description = "")]
            public string ProjectName { get => _ProjectName; set => _ProjectName = value; }

            [Display(Name = "Ausbeute in %", ShortName = "Ausb\\nin %", Description = "die Gesamt Ausbeute (aller Teilprojekte) in Prozent")]
            [Format(DisplayFormat = "n2", FormatType = FormatType.Number)]
            public double GainTotalPercent { get => _GainTotalPercent; set => _GainTotalPercent = value; }
            
            
            [Display(Name = "Ausbeute all in %", ShortName = "Ausb\\n+R+S\\nin %", Description = "die Gesamt Ausbeute mit Resten und Sägeverschnitt (aller Teilprojekte) in Prozent")]
            [Format(DisplayFormat = "n2", FormatType = FormatType.Number)]
            public double GainWithRestsAndSawBladeTotalPercent { get => _GainWithRestsAndSawBladeTotalPercent; set => _GainWithRestsAndSawBladeTotalPercent = value; }

            
            /// <summary>
            /// The plain counts and the Total counts are separate fields, and nothing here ties one
            /// to the other.
            /// </summary>
            [Display(Name = "Anzahl Blancs", ShortName = "Anz\\nRo", Description = "die Anzahl aller Rohlinge")]
            public int CountBlancs { get => _CountBlancs; set => _CountBlancs = value; }
            
            [Display(Name = "Anzahl Blancs Total", ShortName = "Anz\\nRo\\nTotal", Description = "die Anzahl aller Rohlinge Total")]
            public int CountBlancsTotal { get => _CountBlancsTotal; set => _CountBlancsTotal = value; }

            [Display(Name = "Anzahl Cuts", ShortName = "Anz\\nZu", Description = "die Anzahl aller Zuschnitte")]
            public int CountCuts { get => _CountCuts; set => _CountCuts = value; }

            [Display(Name = "Anzahl Cuts Total", ShortName = "Anz\\nZu\\nTotal", Description = "die Anzahl aller Zuschnitte Total")]
            public int CountCutsTotal { get => _CountCutsTotal; set => _CountCutsTotal = value; }

            [Display(Name = "Datum Utc Berechnet", ShortName = "Datum\\nBerechnet", Description = "das Utc Datum, an dem die Optimierung berechnet wurde")]
            [Format(DisplayFormat = "dd.MM.yy HH:mm:ss", FormatType = FormatType.DateTime)]
            public DateTime DateUtcCalculated { get => _DateUtcCalculated; set => _DateUtcCalculated = value; }

            [Display(Name = "UserTicket-Nummer", ShortName = "Ticket\\nNummer", Description="die UserTicket-Nummer (für jedes Ticket einmalig)")]
            public string Number { get => _Number; set => _Number = value; }

            [Display(Name = "Datum Ticket Start", ShortName = "Datum\\nTicket Start", Description="das UTC-Gültigkeits-Start-Datum(an dem der Nutzer das Ticket aktiviert hat)")]
            [Format(DisplayFormat = "dd.MM.yy HH:mm:ss", FormatType = FormatType.DateTime)]
            public DateTime DateUtcValidBegin { get => _DateUtcValidBegin; set => _DateUtcValidBegin = value; }

            [Display(Name = "Datum Kauf", ShortName = "Datum\\nTicket Kauf", Description = "das UTC-Datum, an dem das Ticket gekauft wurde")]
            [Format(DisplayFormat = "dd.MM.yy HH:mm:ss", FormatType = FormatType.DateTime)]
            public DateTime DateUtcShopping { get => _DateUtcShopping; set => _DateUtcShopping = value; }
        }
    }
}
