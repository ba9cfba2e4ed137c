namespace IntegracaoApiErp
{
    using System = global::System;

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class DestinatarioInputNfePost
    {
        [Newtonsoft.Json.JsonProperty("documentoDestinatario", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string DocumentoDestinatario { get; set; }

        [Newtonsoft.Json.JsonProperty("idEstrangeiroDestinatario", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string IdEstrangeiroDestinatario { get; set; }

        [Newtonsoft.Json.JsonProperty("nomeDestinatario", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string NomeDestinatario { get; set; }

        [Newtonsoft.Json.JsonProperty("logradouroDestinatario", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string LogradouroDestinatario { get; set; }

        [Newtonsoft.Json.JsonProperty("numeroDestinatario", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string NumeroDestinatario { get; set; }

        [Newtonsoft.Json.JsonProperty("complementoDestinatario", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string ComplementoDestinatario { get; set; }

        [Newtonsoft.Json.JsonProperty("bairroDestinatario", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string BairroDestinatario { get; set; }

        [Newtonsoft.Json.JsonProperty("cMunicipioDestinatario", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string CMunicipioDestinatario { get; set; }

        [Newtonsoft.Json.JsonProperty("nomeMunicipioDestinatario", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string NomeMunicipioDestinatario { get; set; }

        [Newtonsoft.Json.JsonProperty("ufDestinatario", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string UfDestinatario { get; set; }

        [Newtonsoft.Json.JsonProperty("cepDestinatario", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string CepDestinatario { get; set; }

        [Newtonsoft.Json.JsonProperty("ieDestinatario", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string IeDestinatario { get; set; }

        [Newtonsoft.Json.JsonProperty("isufDestinatario", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string IsufDestinatario { get; set; }

        [Newtonsoft.Json.JsonProperty("imDestinatario", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string ImDestinatario { get; set; }

        [Newtonsoft.Json.JsonProperty("codigoIbgePais", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string CodigoIbgePais { get; set; }

    }
}
