namespace IntegracaoApiErp
{
    using System = global::System;

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class FormasPagamentosCupomPostInput
    {
        [Newtonsoft.Json.JsonProperty("formaPagamento", Required = Newtonsoft.Json.Required.AllowNull)]
        public string FormaPagamento { get; set; }

        [Newtonsoft.Json.JsonProperty("idFormaPagamento", Required = Newtonsoft.Json.Required.Always)]
        public int IdFormaPagamento { get; set; }

        [Newtonsoft.Json.JsonProperty("idFormaPagamentoFilial", Required = Newtonsoft.Json.Required.Always)]
        public int IdFormaPagamentoFilial { get; set; }

        [Newtonsoft.Json.JsonProperty("sequencia", Required = Newtonsoft.Json.Required.Always)]
        public int Sequencia { get; set; }

        [Newtonsoft.Json.JsonProperty("valor", Required = Newtonsoft.Json.Required.Always)]
        public double Valor { get; set; }

        [Newtonsoft.Json.JsonProperty("numParcelas", Required = Newtonsoft.Json.Required.Always)]
        public int NumParcelas { get; set; }

        [Newtonsoft.Json.JsonProperty("codigoBandeira", Required = Newtonsoft.Json.Required.Always)]
        public int CodigoBandeira { get; set; }

        [Newtonsoft.Json.JsonProperty("numeroAutorizacao", Required = Newtonsoft.Json.Required.AllowNull)]
        public string NumeroAutorizacao { get; set; }

        [Newtonsoft.Json.JsonProperty("parcelasFidelidade", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public System.Collections.Generic.ICollection<ParcelaFidelidadeTempPagamentosCupomPostInput> ParcelasFidelidade { get; set; }

    }
}
