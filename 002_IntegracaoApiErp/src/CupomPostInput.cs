using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;

namespace IntegracaoApiErp
{
    #pragma warning disable // Disable all warnings

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class CupomPostInput 
    {
        #pragma warning restore
        [Newtonsoft.Json.JsonProperty("idFilial", Required = Newtonsoft.Json.Required.Always)]
        public int IdFilial { get; set; }
    
            [Newtonsoft.Json.JsonProperty("numCaixa", Required = Newtonsoft.Json.Required.Always)]
            public int NumCaixa { get; set; }
    
            [Newtonsoft.Json.JsonProperty("numCupom", Required = Newtonsoft.Json.Required.Always)]
            public int NumCupom { get; set; }
    
            [Newtonsoft.Json.JsonProperty("idCliente", Required = Newtonsoft.Json.Required.Always)]
            public int IdCliente { get; set; }
    
            [Newtonsoft.Json.JsonProperty("idOperador", Required = Newtonsoft.Json.Required.Always)]
            public int IdOperador { get; set; }
    
            [Newtonsoft.Json.JsonProperty("totalDesconto", Required = Newtonsoft.Json.Required.Always)]
            public double TotalDesconto { get; set; }
    
            [Newtonsoft.Json.JsonProperty("totalCupom", Required = Newtonsoft.Json.Required.Always)]
            public double TotalCupom { get; set; }
    
            [Newtonsoft.Json.JsonProperty("totalTroco", Required = Newtonsoft.Json.Required.Always)]
            public double TotalTroco { get; set; }
    
            [Newtonsoft.Json.JsonProperty("tipoCupom", Required = Newtonsoft.Json.Required.AllowNull)]
            public string TipoCupom { get; set; }
    
            [Newtonsoft.Json.JsonProperty("idVendedor", Required = Newtonsoft.Json.Required.Always)]
            public int IdVendedor { get; set; }
    
            [Newtonsoft.Json.JsonProperty("ipOrigem", Required = Newtonsoft.Json.Required.AllowNull)]
            public string IpOrigem { get; set; }
    
            [Newtonsoft.Json.JsonProperty("pcOrigem", Required = Newtonsoft.Json.Required.AllowNull)]
            public string PcOrigem { get; set; }
    
            [Newtonsoft.Json.JsonProperty("macAdresss", Required = Newtonsoft.Json.Required.AllowNull)]
            public string MacAdresss { get; set; }
    
            [Newtonsoft.Json.JsonProperty("origemCanalVenda", Required = Newtonsoft.Json.Required.AllowNull)]
            public string OrigemCanalVenda { get; set; }
    
            [Newtonsoft.Json.JsonProperty("formasPagamentos", Required = Newtonsoft.Json.Required.AllowNull)]
            public System.Collections.Generic.ICollection<FormasPagamentosCupomPostInput> FormasPagamentos { get; set; }
    }
}
