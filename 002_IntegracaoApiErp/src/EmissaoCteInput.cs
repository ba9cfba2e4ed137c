namespace IntegracaoApiErp
{
    using System = global::System;

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class EmissaoCteInput
    {
        [Newtonsoft.Json.JsonProperty("idFilial", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? IdFilial { get; set; }

        [Newtonsoft.Json.JsonProperty("email", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Email { get; set; }

        [Newtonsoft.Json.JsonProperty("wpp", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Wpp { get; set; }

        [Newtonsoft.Json.JsonProperty("origem", Required = Newtonsoft.Json.Required.DisallowNull, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public OrigensFiscais Origem { get; set; }

        [Newtonsoft.Json.JsonProperty("cfop", Required = Newtonsoft.Json.Required.AllowNull)]
        public string Cfop { get; set; }

        [Newtonsoft.Json.JsonProperty("natOp", Required = Newtonsoft.Json.Required.AllowNull)]
        public string NatOp { get; set; }

        [Newtonsoft.Json.JsonProperty("tpCte", Required = Newtonsoft.Json.Required.Always)]
        public int TpCte { get; set; }

        [Newtonsoft.Json.JsonProperty("tpServ", Required = Newtonsoft.Json.Required.Always)]
        public int TpServ { get; set; }

        [Newtonsoft.Json.JsonProperty("idMunicpioEnv", Required = Newtonsoft.Json.Required.Always)]
        public int IdMunicpioEnv { get; set; }

        [Newtonsoft.Json.JsonProperty("modal", Required = Newtonsoft.Json.Required.AllowNull)]
        public string Modal { get; set; }

        [Newtonsoft.Json.JsonProperty("tipoServico", Required = Newtonsoft.Json.Required.Always)]
        public int TipoServico { get; set; }

        [Newtonsoft.Json.JsonProperty("idMunicpioIni", Required = Newtonsoft.Json.Required.Always)]
        public int IdMunicpioIni { get; set; }

        [Newtonsoft.Json.JsonProperty("idMunicpioFim", Required = Newtonsoft.Json.Required.Always)]
        public int IdMunicpioFim { get; set; }

        [Newtonsoft.Json.JsonProperty("retira", Required = Newtonsoft.Json.Required.Always)]
        public bool Retira { get; set; }

        [Newtonsoft.Json.JsonProperty("valorTotalServico", Required = Newtonsoft.Json.Required.Always)]
        public double ValorTotalServico { get; set; }

        [Newtonsoft.Json.JsonProperty("valorAReceber", Required = Newtonsoft.Json.Required.Always)]
        public double ValorAReceber { get; set; }

        [Newtonsoft.Json.JsonProperty("composicaoValores", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public System.Collections.Generic.ICollection<ComposicaoValoresPrestacao_EmissaoCte> ComposicaoValores { get; set; }

        [Newtonsoft.Json.JsonProperty("aliquotaIcms", Required = Newtonsoft.Json.Required.Always)]
        public double AliquotaIcms { get; set; }

        [Newtonsoft.Json.JsonProperty("codCst", Required = Newtonsoft.Json.Required.AllowNull)]
        public string CodCst { get; set; }

        [Newtonsoft.Json.JsonProperty("rem", Required = Newtonsoft.Json.Required.DisallowNull, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public PessoasRemetente_EmissaoCte Rem { get; set; }

        [Newtonsoft.Json.JsonProperty("exped", Required = Newtonsoft.Json.Required.DisallowNull, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public PessoasRemetente_EmissaoCte Exped { get; set; }

        [Newtonsoft.Json.JsonProperty("receb", Required = Newtonsoft.Json.Required.DisallowNull, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public PessoasRemetente_EmissaoCte Receb { get; set; }

        [Newtonsoft.Json.JsonProperty("dest", Required = Newtonsoft.Json.Required.DisallowNull, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public PessoasRemetente_EmissaoCte Dest { get; set; }

        [Newtonsoft.Json.JsonProperty("nFesChaves", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public System.Collections.Generic.ICollection<string> NFesChaves { get; set; }

    }
}
