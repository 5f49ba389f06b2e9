/*
 * Request for one stored calculation, chosen by OptimizationId under a ticket number. An unset
 * OptimizationId is 0, like any int field.
 */
using System;
using DorraLor.Web;
using SeldeRia.Base;
using CutOptiOnlineObjects;



namespace SeldeRia.Models
{
    [Serializable]
    public class GetCalculationSource : SourceWithAccount
    {
        string _TicketNumber;
        int _OptimizationId;

        public GetCalculationSource() : base()
        {
        }

        public string TicketNumber { get => _TicketNumber; set => _TicketNumber = value; }
        public int OptimizationId { get => _OptimizationId; set => _OptimizationId = value; }
    }
}
