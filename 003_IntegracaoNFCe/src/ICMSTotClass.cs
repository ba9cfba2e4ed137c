namespace IntegracaoNFCe
{
    using System = global::System;

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class ICMSTotClass 
    {
        [Newtonsoft.Json.JsonProperty("vBC", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? VBC { get; set; }
    
        [Newtonsoft.Json.JsonProperty("vICMS", Required = Newtonsoft.Json.Required.DisallowNull, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double VICMS { get; set; }
    
        [Newtonsoft.Json.JsonProperty("vICMSDeson", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? VICMSDeson { get; set; }
    
        [Newtonsoft.Json.JsonProperty("vBCST", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? VBCST { get; set; }
    
        [Newtonsoft.Json.JsonProperty("vST", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? VST { get; set; }
    
        [Newtonsoft.Json.JsonProperty("vProd", Required = Newtonsoft.Json.Required.DisallowNull, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double VProd { get; set; }
    
        [Newtonsoft.Json.JsonProperty("vFrete", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? VFrete { get; set; }
    
        [Newtonsoft.Json.JsonProperty("vSeg", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? VSeg { get; set; }
    
        [Newtonsoft.Json.JsonProperty("vDesc", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? VDesc { get; set; }
    
        [Newtonsoft.Json.JsonProperty("vII", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? VII { get; set; }
    
        [Newtonsoft.Json.JsonProperty("vIPI", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? VIPI { get; set; }
    
        [Newtonsoft.Json.JsonProperty("vPIS", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? VPIS { get; set; }
    
        [Newtonsoft.Json.JsonProperty("vCOFINS", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? VCOFINS { get; set; }
    
        [Newtonsoft.Json.JsonProperty("vOutro", Required = Newtonsoft.Json.Required.DisallowNull, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double VOutro { get; set; }
    
        [Newtonsoft.Json.JsonProperty("vNF", Required = Newtonsoft.Json.Required.DisallowNull, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double VNF { get; set; }
    
        [Newtonsoft.Json.JsonProperty("vTotTrib", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? VTotTrib { get; set; }
    
    
    }

}
