namespace IntegracaoApiErp
{
    using System = global::System;

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class FormasPagamentosNFeInput
    {
        [Newtonsoft.Json.JsonProperty("formaPagamento", Required = Newtonsoft.Json.Required.AllowNull)]
        public string FormaPagamento { get; set; }

        [Newtonsoft.Json.JsonProperty("valor", Required = Newtonsoft.Json.Required.Always)]
        public double Valor { get; set; }

        [Newtonsoft.Json.JsonProperty("dataPagamento", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public System.DateTimeOffset? DataPagamento { get; set; }

    }
}
