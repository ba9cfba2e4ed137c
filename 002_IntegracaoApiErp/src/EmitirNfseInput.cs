namespace IntegracaoApiErp
{
    using System = global::System;

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class EmitirNfseInput
    {
        [Newtonsoft.Json.JsonProperty("idFilial", Required = Newtonsoft.Json.Required.Always)]
        public int IdFilial { get; set; }

        [Newtonsoft.Json.JsonProperty("valorTotal", Required = Newtonsoft.Json.Required.Always)]
        public double ValorTotal { get; set; }

        [Newtonsoft.Json.JsonProperty("codIssqn", Required = Newtonsoft.Json.Required.AllowNull)]
        public string CodIssqn { get; set; }

        [Newtonsoft.Json.JsonProperty("descricaoServico", Required = Newtonsoft.Json.Required.AllowNull)]
        public string DescricaoServico { get; set; }

        [Newtonsoft.Json.JsonProperty("documentoClienteTomador", Required = Newtonsoft.Json.Required.AllowNull)]
        public string DocumentoClienteTomador { get; set; }

        [Newtonsoft.Json.JsonProperty("nomeClienteTomador", Required = Newtonsoft.Json.Required.AllowNull)]
        public string NomeClienteTomador { get; set; }

        [Newtonsoft.Json.JsonProperty("codigoCnae", Required = Newtonsoft.Json.Required.AllowNull)]
        public string CodigoCnae { get; set; }

        [Newtonsoft.Json.JsonProperty("clienteEndMunicipio", Required = Newtonsoft.Json.Required.AllowNull)]
        public string ClienteEndMunicipio { get; set; }

        [Newtonsoft.Json.JsonProperty("clienteEndEmitCep", Required = Newtonsoft.Json.Required.AllowNull)]
        public string ClienteEndEmitCep { get; set; }

        [Newtonsoft.Json.JsonProperty("clienteEndLogradouro", Required = Newtonsoft.Json.Required.AllowNull)]
        public string ClienteEndLogradouro { get; set; }

        [Newtonsoft.Json.JsonProperty("clienteEndComplemento", Required = Newtonsoft.Json.Required.AllowNull)]
        public string ClienteEndComplemento { get; set; }

        [Newtonsoft.Json.JsonProperty("clienteEndBairro", Required = Newtonsoft.Json.Required.AllowNull)]
        public string ClienteEndBairro { get; set; }

        [Newtonsoft.Json.JsonProperty("clienteEndNumero", Required = Newtonsoft.Json.Required.AllowNull)]
        public string ClienteEndNumero { get; set; }

        [Newtonsoft.Json.JsonProperty("dataInicioServico", Required = Newtonsoft.Json.Required.Always)]
        [System.ComponentModel.DataAnnotations.Required(AllowEmptyStrings = true)]
        public System.DateTimeOffset DataInicioServico { get; set; }

        [Newtonsoft.Json.JsonProperty("idClienteTomador", Required = Newtonsoft.Json.Required.Always)]
        public int IdClienteTomador { get; set; }

        [Newtonsoft.Json.JsonProperty("xInfComp", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string XInfComp { get; set; }

        [Newtonsoft.Json.JsonProperty("emailEnvioNota", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string EmailEnvioNota { get; set; }

        [Newtonsoft.Json.JsonProperty("numeroWppEnvioNota", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string NumeroWppEnvioNota { get; set; }

        [Newtonsoft.Json.JsonProperty("idResponsavel", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? IdResponsavel { get; set; }

        [Newtonsoft.Json.JsonProperty("numeroOs", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? NumeroOs { get; set; }

        [Newtonsoft.Json.JsonProperty("origem", Required = Newtonsoft.Json.Required.DisallowNull, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public OrigensFiscais Origem { get; set; }

    }
}
