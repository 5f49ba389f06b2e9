/*
 * Request for a list of stored calculations under a ticket number, with an optional date window
 * and a limit on the number of rows.
 */
using System;
using DorraLor.Web;
using SeldeRia.Base;

namespace SeldeRia.Models
{
    [Serializable]
    public class GetCalculationsSource : SourceWithAccount
    {
        string _TicketNumber;
        /// <summary>
        /// A DateTime cannot be null, so each bound has its own flag. By default both flags are
        /// false, both dates are DateTime.MinValue and MaxCountOfRows is 0.
        /// </summary>
        bool _DateFromUse;
        DateTime _DateFrom;
        bool _DateToUse;
        DateTime _DateTo;
        int _MaxCountOfRows;

        public GetCalculationsSource() : base()
        {
        }

        public string TicketNumber { get => _TicketNumber; set => _TicketNumber = value; }
        public bool DateFromUse { get => _DateFromUse; set => _DateFromUse = value; }
        public DateTime DateFrom { get => _DateFrom; set => _DateFrom = value; }
        public bool DateToUse { get => _DateToUse; set => _DateToUse = value; }
        public DateTime DateTo { get => _DateTo; set => _DateTo = value; }
        public int MaxCountOfRows { get => _MaxCountOfRows; set => _MaxCountOfRows = value; }
    }
}
