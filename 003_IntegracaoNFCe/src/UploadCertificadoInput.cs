namespace IntegracaoNFCe
{
    using System = global::System;

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class UploadCertificadoInput 
    {
        /// <summary>
        /// Conteúdo do certificado PFX (com caminho completo do certificado no servidor)
        /// </summary>
        [Newtonsoft.Json.JsonProperty("content_Certificado", Required = Newtonsoft.Json.Required.AllowNull)]
        public string Content_Certificado { get; set; }

        /// <summary>
        /// Senha do certificado PFX
        /// </summary>
        [Newtonsoft.Json.JsonProperty("senha_Certificado", Required = Newtonsoft.Json.Required.AllowNull)]
        public string Senha_Certificado { get; set; }
    
        /// <summary>
        /// CNPJ da empresa (somente números)
        /// </summary>
        [Newtonsoft.Json.JsonProperty("cnpj", Required = Newtonsoft.Json.Required.AllowNull)]
        public string Cnpj { get; set; }
    }

}
