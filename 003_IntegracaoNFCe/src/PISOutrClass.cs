namespace IntegracaoNFCe
{
    using System = global::System;

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class PISOutrClass 
    {
        [Newtonsoft.Json.JsonProperty("cst", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Cst { get; set; }
    
        [Newtonsoft.Json.JsonProperty("vBC", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string VBC { get; set; }
    
        [Newtonsoft.Json.JsonProperty("pPIS", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string PPIS { get; set; }
    
        [Newtonsoft.Json.JsonProperty("vPIS", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string VPIS { get; set; }
    
        [Newtonsoft.Json.JsonProperty("qBCProd", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? QBCProd { get; set; }
    
        [Newtonsoft.Json.JsonProperty("vAliqProd", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? VAliqProd { get; set; }
    }

}
