/*
 * Request for demo limit information, naming the product type and the demo type to ask about.
 */
using System;
using DorraLor.En;
using DorraLor.Attr.Daten;
using System.ComponentModel.DataAnnotations;
using SeldeRia.Base;


namespace SeldeRia.Models
{
    [Serializable]
    public class GetOptiDemoLimitsInfoSource : SourceWithAccount
    {
        ProductTypeEnum _ProductType;
        ProductDemoTypeEnum _ProductDemoType;

        public GetOptiDemoLimitsInfoSource()
        {
            // The demo type is set to None explicitly, while ProductType keeps its enum default
            // value of 0.
            ProductDemoType = ProductDemoTypeEnum.None;
        }

        public ProductTypeEnum ProductType { get => _ProductType; set => _ProductType = value; }
        public ProductDemoTypeEnum ProductDemoType { get => _ProductDemoType; set => _ProductDemoType = value; }
    }
}
