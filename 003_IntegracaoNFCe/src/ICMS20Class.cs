namespace IntegracaoNFCe
{
    using System = global::System;

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class ICMS20Class 
    {
        [Newtonsoft.Json.JsonProperty("orig", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? Orig { get; set; }
    
        [Newtonsoft.Json.JsonProperty("cst", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Cst { get; set; }
    
        [Newtonsoft.Json.JsonProperty("modBC", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? ModBC { get; set; }
    
        [Newtonsoft.Json.JsonProperty("pRedBC", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? PRedBC { get; set; }
    
        [Newtonsoft.Json.JsonProperty("vBC", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? VBC { get; set; }
    
        [Newtonsoft.Json.JsonProperty("pICMS", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? PICMS { get; set; }
    
        [Newtonsoft.Json.JsonProperty("vICMS", Required = Newtonsoft.Json.Required.DisallowNull, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double VICMS { get; set; }
    
    
    }

}
