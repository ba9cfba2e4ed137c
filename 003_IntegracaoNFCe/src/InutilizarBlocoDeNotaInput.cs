namespace IntegracaoNFCe
{
    using System = global::System;

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class InutilizarBlocoDeNotaInput 
    {
        [Newtonsoft.Json.JsonProperty("numInicial", Required = Newtonsoft.Json.Required.DisallowNull, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int NumInicial { get; set; }
    
        [Newtonsoft.Json.JsonProperty("numFinal", Required = Newtonsoft.Json.Required.DisallowNull, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int NumFinal { get; set; }

        [Newtonsoft.Json.JsonProperty("serie", Required = Newtonsoft.Json.Required.DisallowNull, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int Serie { get; set; }
    
        [Newtonsoft.Json.JsonProperty("idOrg", Required = Newtonsoft.Json.Required.DisallowNull, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int IdOrg { get; set; }
    
        [Newtonsoft.Json.JsonProperty("idFilial", Required = Newtonsoft.Json.Required.DisallowNull, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int IdFilial { get; set; }
    }

}
