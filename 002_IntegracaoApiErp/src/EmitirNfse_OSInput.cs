namespace IntegracaoApiErp
{
    using System = global::System;

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class EmitirNfse_OSInput
    {
        [Newtonsoft.Json.JsonProperty("idOs", Required = Newtonsoft.Json.Required.Always)]
        public int IdOs { get; set; }

        [Newtonsoft.Json.JsonProperty("idOsServicos", Required = Newtonsoft.Json.Required.AllowNull)]
        public System.Collections.Generic.ICollection<int> IdOsServicos { get; set; }

        [Newtonsoft.Json.JsonProperty("issqn", Required = Newtonsoft.Json.Required.AllowNull)]
        public string Issqn { get; set; }

        [Newtonsoft.Json.JsonProperty("cnae", Required = Newtonsoft.Json.Required.AllowNull)]
        public string Cnae { get; set; }

        [Newtonsoft.Json.JsonProperty("dataInicioServico", Required = Newtonsoft.Json.Required.Always)]
        [System.ComponentModel.DataAnnotations.Required(AllowEmptyStrings = true)]
        public System.DateTimeOffset DataInicioServico { get; set; }

        [Newtonsoft.Json.JsonProperty("emailEnvioNota", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string EmailEnvioNota { get; set; }

        [Newtonsoft.Json.JsonProperty("wppEnvioNota", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string WppEnvioNota { get; set; }

        [Newtonsoft.Json.JsonProperty("origem", Required = Newtonsoft.Json.Required.DisallowNull, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public OrigensFiscais Origem { get; set; }

    }
}
