namespace IntegracaoNFCe
{
    using System = global::System;

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class EmitirNFCeInput 
    {
        [Newtonsoft.Json.JsonProperty("numeroCupom", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? NumeroCupom { get; set; }
    
        [Newtonsoft.Json.JsonProperty("numeroMesa", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? NumeroMesa { get; set; }
    
        [Newtonsoft.Json.JsonProperty("numeroDelivery", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? NumeroDelivery { get; set; }
    
        [Newtonsoft.Json.JsonProperty("numeroWppEnvioNota", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string NumeroWppEnvioNota { get; set; }
    
        [Newtonsoft.Json.JsonProperty("nfe", Required = Newtonsoft.Json.Required.Always)]
        [System.ComponentModel.DataAnnotations.Required]
        public Nfe Nfe { get; set; } = new Nfe();
    }

}
