namespace IntegracaoNFCe
{
    using System = global::System;

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class ICMS30Class 
    {
        [Newtonsoft.Json.JsonProperty("orig", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Orig { get; set; }
    
        [Newtonsoft.Json.JsonProperty("cst", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Cst { get; set; }
    
        [Newtonsoft.Json.JsonProperty("modBCST", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string ModBCST { get; set; }
    
        [Newtonsoft.Json.JsonProperty("pMVAST", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? PMVAST { get; set; }
    
        [Newtonsoft.Json.JsonProperty("pRedBCST", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string PRedBCST { get; set; }
    
        [Newtonsoft.Json.JsonProperty("vBCST", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? VBCST { get; set; }
    
        [Newtonsoft.Json.JsonProperty("pICMSST", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? PICMSST { get; set; }
    
        [Newtonsoft.Json.JsonProperty("vICMSST", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? VICMSST { get; set; }
    
    
    }

}
