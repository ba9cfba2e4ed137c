namespace IntegracaoNFCe
{
    using System = global::System;

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class ICMS51Class 
    {
        [Newtonsoft.Json.JsonProperty("orig", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Orig { get; set; }
    
        [Newtonsoft.Json.JsonProperty("cst", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Cst { get; set; }
    
        [Newtonsoft.Json.JsonProperty("modBC", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string ModBC { get; set; }
    
        [Newtonsoft.Json.JsonProperty("pRedBC", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string PRedBC { get; set; }
    
        [Newtonsoft.Json.JsonProperty("vBC", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string VBC { get; set; }
    
        [Newtonsoft.Json.JsonProperty("pICMS", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string PICMS { get; set; }
    
        [Newtonsoft.Json.JsonProperty("vICMSOp", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string VICMSOp { get; set; }
    
        [Newtonsoft.Json.JsonProperty("pDif", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string PDif { get; set; }
    
        [Newtonsoft.Json.JsonProperty("vICMSDif", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string VICMSDif { get; set; }
    
        [Newtonsoft.Json.JsonProperty("vICMS", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string VICMS { get; set; }
    
    
    }

}
