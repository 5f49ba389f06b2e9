/*
 * Response of GetCalculation: the stored input as an OptiOnlineSource and the computed Project,
 * both null until set, on top of the WebResultBase fields.
 */
using System;
using RensaBex.OptiObjects;
using CutOptiOnlineObjects;
using DorraLor.Web.Helpers;


namespace SeldeRia.Models
{
    [Serializable]
    public class GetCalculationResult : WebResultBase
    {
        OptiOnlineSource _Source;
        Project _ResultProject;

        public GetCalculationResult() : base()
        {
        }

        public OptiOnlineSource Source { get => _Source; set => _Source = value; }
        public Project ResultProject { get => _ResultProject; set => _ResultProject = value; }
    }
}
