namespace IntegracaoApiErp
{
    using System = global::System;

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class EmissaoNFCeInput
    {
        [Newtonsoft.Json.JsonProperty("idFilial", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? IdFilial { get; set; }

        [Newtonsoft.Json.JsonProperty("totalDesconto", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? TotalDesconto { get; set; }

        [Newtonsoft.Json.JsonProperty("totalFrete", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? TotalFrete { get; set; }

        [Newtonsoft.Json.JsonProperty("totalOutros", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? TotalOutros { get; set; }

        [Newtonsoft.Json.JsonProperty("itens", Required = Newtonsoft.Json.Required.AllowNull)]
        public System.Collections.Generic.ICollection<ItensEmissaoNFCeInput> Itens { get; set; }

        [Newtonsoft.Json.JsonProperty("formasPagamentos", Required = Newtonsoft.Json.Required.AllowNull)]
        public System.Collections.Generic.ICollection<FormasPagamentosNFCeInput> FormasPagamentos { get; set; }

        [Newtonsoft.Json.JsonProperty("origem", Required = Newtonsoft.Json.Required.DisallowNull, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public OrigensFiscais Origem { get; set; }

        [Newtonsoft.Json.JsonProperty("documentoCliente", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string DocumentoCliente { get; set; }

        [Newtonsoft.Json.JsonProperty("wpp", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Wpp { get; set; }

        [Newtonsoft.Json.JsonProperty("email", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Email { get; set; }

        [Newtonsoft.Json.JsonProperty("numeroCupom", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? NumeroCupom { get; set; }

        [Newtonsoft.Json.JsonProperty("numeroMesa", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? NumeroMesa { get; set; }

        [Newtonsoft.Json.JsonProperty("numeroDelivery", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? NumeroDelivery { get; set; }

        [Newtonsoft.Json.JsonProperty("numeroPedido", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? NumeroPedido { get; set; }

        [Newtonsoft.Json.JsonProperty("numeroOs", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? NumeroOs { get; set; }

        [Newtonsoft.Json.JsonProperty("idOperador", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? IdOperador { get; set; }

        [Newtonsoft.Json.JsonProperty("numeroCaixa", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? NumeroCaixa { get; set; }

        [Newtonsoft.Json.JsonProperty("nomeOperador", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string NomeOperador { get; set; }

    }
}
