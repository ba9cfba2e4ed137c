using System.ComponentModel.DataAnnotations;

namespace IntegracaoApiErp
{
    #pragma warning disable // Disable all warnings

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class CupomDeleteInput 
    {
        #pragma warning restore
        [Newtonsoft.Json.JsonProperty("idFilial", Required = Newtonsoft.Json.Required.Always)]
        public int IdFilial { get; set; }
    
            [Newtonsoft.Json.JsonProperty("numCupom", Required = Newtonsoft.Json.Required.Always)]
            public int NumCupom { get; set; }
    
            [Newtonsoft.Json.JsonProperty("caixa", Required = Newtonsoft.Json.Required.Always)]
            public int Caixa { get; set; }
    
            [Newtonsoft.Json.JsonProperty("tipoCupom", Required = Newtonsoft.Json.Required.AllowNull)]
            public string TipoCupom { get; set; }
    
            [Newtonsoft.Json.JsonProperty("ipOrigem", Required = Newtonsoft.Json.Required.AllowNull)]
            public string IpOrigem { get; set; }
    
            [Newtonsoft.Json.JsonProperty("pcOrigem", Required = Newtonsoft.Json.Required.AllowNull)]
            public string PcOrigem { get; set; }
    
            [Newtonsoft.Json.JsonProperty("macAdresss", Required = Newtonsoft.Json.Required.AllowNull)]
            public string MacAdresss { get; set; }
    
            [Newtonsoft.Json.JsonProperty("idOperador", Required = Newtonsoft.Json.Required.Always)]
            public int IdOperador { get; set; }
    
            [Newtonsoft.Json.JsonProperty("motivoCancelamento", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
            public string MotivoCancelamento { get; set; }
    }
}
