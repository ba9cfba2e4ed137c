namespace IntegracaoApiErp
{
    using System = global::System;

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class ImagemOSInput
    {
        [Newtonsoft.Json.JsonProperty("base64", Required = Newtonsoft.Json.Required.AllowNull)]
        public string Base64 { get; set; }

        [Newtonsoft.Json.JsonProperty("extensao", Required = Newtonsoft.Json.Required.AllowNull)]
        public string Extensao { get; set; }

    }
}
