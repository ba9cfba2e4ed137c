namespace IntegracaoApiErp
{
    using System = global::System;

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class FuncionarioPutInput
    {
        [Newtonsoft.Json.JsonProperty("loginAntigo", Required = Newtonsoft.Json.Required.AllowNull)]
        public string LoginAntigo { get; set; }

        [Newtonsoft.Json.JsonProperty("loginNovo", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string LoginNovo { get; set; }

        [Newtonsoft.Json.JsonProperty("senhaAntiga", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string SenhaAntiga { get; set; }

        [Newtonsoft.Json.JsonProperty("novaSenha", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string NovaSenha { get; set; }

    }
}
