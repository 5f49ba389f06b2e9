/*
 * Request body for the Calculate call. It holds the account data from SourceWithAccount plus a
 * ticket number, a client key, flag bytes and the optimisation input, which can be sent as an
 * object, as a byte array or as both.
 */
using System;
using DorraLor.Web;
using SeldeRia.Base;
using CutOptiOnlineObjects;
using RensaBex.OptiObjects;


namespace SeldeRia.Models
{
    [Serializable]
    public class CalculateSource : SourceWithAccount
    {
        string _TicketNumber;
        OptiOnlineSource _OptiOnlineSource;
        /// <summary>
        /// Byte form of the input, held beside OptiOnlineSource; nothing here keeps the two in
        /// step.
        /// </summary>
        byte[] _OptiOnlineSourceBlob;
        string _ClientKey;
        byte[] _Flags;

        public CalculateSource() : base()
        {
        }

        public string TicketNumber { get => _TicketNumber; set => _TicketNumber = value; }
        public OptiOnlineSource OptiOnlineSource { get => _OptiOnlineSource; set => _OptiOnlineSource = value; }
        public byte[] OptiOnlineSourceBlob { get => _OptiOnlineSourceBlob; set => _OptiOnlineSourceBlob = value; }
        public string ClientKey { get => _ClientKey; set => _ClientKey = value; }
        public byte[] Flags { get => _Flags; set => _Flags = value; }
    }
}
