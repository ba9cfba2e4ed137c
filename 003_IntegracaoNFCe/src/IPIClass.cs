namespace IntegracaoNFCe
{
    using System = global::System;

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class IPIClass 
    {
        [Newtonsoft.Json.JsonProperty("clEnq", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string ClEnq { get; set; }
    
        [Newtonsoft.Json.JsonProperty("cnpjProd", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string CnpjProd { get; set; }
    
        [Newtonsoft.Json.JsonProperty("cSelo", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string CSelo { get; set; }
    
        [Newtonsoft.Json.JsonProperty("qSelo", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string QSelo { get; set; }
    
        [Newtonsoft.Json.JsonProperty("cEnq", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string CEnq { get; set; }
    
    
    }

}
