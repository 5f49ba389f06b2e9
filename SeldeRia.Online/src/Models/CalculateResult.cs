/*
 * Response of the Calculate call: the WebResultBase fields plus the calculated Project, which
 * stays null until set.
 */
using System;
using RensaBex.OptiObjects;
using DorraLor.Web.Helpers;


namespace SeldeRia.Models
{
    [Serializable]
    public class CalculateResult : WebResultBase
    {
        Project _CalcProject;

        public CalculateResult() : base()
        {
        }

        public Project CalcProject { get => _CalcProject; set => _CalcProject = value; }
    }
}
