#pragma warning disable 108 // Disable "CS0108 '{derivedDto}.ToJson()' hides inherited member '{dtoBase}.ToJson()'. Use the new keyword if hiding was intended."
#pragma warning disable 114 // Disable "CS0114 '{derivedDto}.RaisePropertyChanged(String)' hides inherited member 'dtoBase.RaisePropertyChanged(String)'. To make the current member override that implementation, add the override keyword. Otherwise add the new keyword."
#pragma warning disable 472 // Disable "CS0472 The result of the expression is always 'false' since a value of type 'Int32' is never equal to 'null' of type 'Int32?'
#pragma warning disable 219 // Disable "CS0219 The variable 'resultFocusNormativeFullName' is assigned but its value is never used"

namespace IntegracaoNFCe
{
    using System = global::System;

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class AlterarSenhaUserAdminInput 
    {
        [Newtonsoft.Json.JsonProperty("idUserAdmin", Required = Newtonsoft.Json.Required.DisallowNull, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int IdUserAdmin { get; set; }
    
        [Newtonsoft.Json.JsonProperty("senha", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Senha { get; set; }
    
    }

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class COFINSAliqClass 
    {
        /// <summary>
        /// Código de Situação Tributária do COFINS.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("cst", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Cst { get; set; }
    
        /// <summary>
        /// Valor da BC do COFINS
        /// </summary>
        [Newtonsoft.Json.JsonProperty("vBC", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? VBC { get; set; }
    
        /// <summary>
        /// Alíquota do COFINS (em percentual)
        /// </summary>
        [Newtonsoft.Json.JsonProperty("pCOFINS", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? PCOFINS { get; set; }
    
        /// <summary>
        /// Valor do COFINS
        /// </summary>
        [Newtonsoft.Json.JsonProperty("vCOFINS", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? VCOFINS { get; set; }
    
    }

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class COFINSOutrClass 
    {
        /// <summary>
        /// Código de Situação Tributária do COFINS.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("cst", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Cst { get; set; }
    
        /// <summary>
        /// Valor da Base de Cálculo do COFINS
        /// </summary>
        [Newtonsoft.Json.JsonProperty("vBC", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string VBC { get; set; }
    
        /// <summary>
        /// Alíquota do COFINS (em percentual)
        /// </summary>
        [Newtonsoft.Json.JsonProperty("pCOFINS", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string PCOFINS { get; set; }
    
        /// <summary>
        /// Valor do COFINS
        /// </summary>
        [Newtonsoft.Json.JsonProperty("vCOFINS", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? VCOFINS { get; set; }
    
        /// <summary>
        /// Quantidade Vendida.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("qBCProd", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? QBCProd { get; set; }
    
        /// <summary>
        /// Alíquota do COFINS (em reais)
        /// </summary>
        [Newtonsoft.Json.JsonProperty("vAliqProd", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? VAliqProd { get; set; }
    
    }

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class COFINSQtdeClass 
    {
        /// <summary>
        /// Código de Situação Tributária do COFINS.
        /// </summary>
        [Newtonsoft.Json.JsonProperty("cst", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Cst { get; set; }
    
        /// <summary>
        /// Quantidade Vendida
        /// </summary>
        [Newtonsoft.Json.JsonProperty("qBCProd", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? QBCProd { get; set; }
    
        /// <summary>
        /// Alíquota do COFINS (em reais)
        /// </summary>
        [Newtonsoft.Json.JsonProperty("vAliqProd", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? VAliqProd { get; set; }
    
        /// <summary>
        /// Valor do COFINS
        /// </summary>
        [Newtonsoft.Json.JsonProperty("vCOFINS", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? VCOFINS { get; set; }
    
    }

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class CTEComponentesValorDoFrete 
    {
        /// <summary>
        /// Nome do componente
        /// </summary>
        [Newtonsoft.Json.JsonProperty("nomeComponente", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string NomeComponente { get; set; }
    
        /// <summary>
        /// Valor do componente
        /// </summary>
        [Newtonsoft.Json.JsonProperty("valorComponente", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? ValorComponente { get; set; }
    
    }

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class CTEUnidadesMedidas {
        [Newtonsoft.Json.JsonProperty("unidadeMedida", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string UnidadeMedida { get; set; }
    
        [Newtonsoft.Json.JsonProperty("tipo", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Tipo { get; set; }
    
        [Newtonsoft.Json.JsonProperty("qtd", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public double? Qtd { get; set; }
    
    }

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class CadastrarConfigNfceInput 
    {
        [Newtonsoft.Json.JsonProperty("id_csc", Required = Newtonsoft.Json.Required.Always)]
        public int Id_csc { get; set; }
    
        [Newtonsoft.Json.JsonProperty("codigo_csc", Required = Newtonsoft.Json.Required.AllowNull)]
        public string Codigo_csc { get; set; }
    
        [Newtonsoft.Json.JsonProperty("numeroSerie", Required = Newtonsoft.Json.Required.AllowNull)]
        public string NumeroSerie { get; set; }
    
        [Newtonsoft.Json.JsonProperty("numeroNotaFiscal", Required = Newtonsoft.Json.Required.Always)]
        public int NumeroNotaFiscal { get; set; }
    
        [Newtonsoft.Json.JsonProperty("ambiente", Required = Newtonsoft.Json.Required.Always)]
        public int Ambiente { get; set; }
    
        [Newtonsoft.Json.JsonProperty("cnpj", Required = Newtonsoft.Json.Required.AllowNull)]
        public string Cnpj { get; set; }
    
    }

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class CadastrarConfigNfseInput 
    {
        [Newtonsoft.Json.JsonProperty("lote", Required = Newtonsoft.Json.Required.Always)]
        public int Lote { get; set; }
    
        [Newtonsoft.Json.JsonProperty("serie", Required = Newtonsoft.Json.Required.AllowNull)]
        public string Serie { get; set; }
    
        [Newtonsoft.Json.JsonProperty("numero", Required = Newtonsoft.Json.Required.Always)]
        public int Numero { get; set; }
    
        [Newtonsoft.Json.JsonProperty("ambiente", Required = Newtonsoft.Json.Required.Always)]
        public Ambiente Ambiente { get; set; }
    
        [Newtonsoft.Json.JsonProperty("cnpj", Required = Newtonsoft.Json.Required.AllowNull)]
        public string Cnpj { get; set; }
    
        [Newtonsoft.Json.JsonProperty("tipoTribISSQN", Required = Newtonsoft.Json.Required.Always)]
        public TipoTributacaoISSQN TipoTribISSQN { get; set; }
    
        [Newtonsoft.Json.JsonProperty("login", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Login { get; set; }
    
        [Newtonsoft.Json.JsonProperty("senha", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Senha { get; set; }
    
        [Newtonsoft.Json.JsonProperty("token", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Token { get; set; }
    
        [Newtonsoft.Json.JsonProperty("opSimplesNacional", Required = Newtonsoft.Json.Required.DisallowNull, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public OpSimplesNacional OpSimplesNacional { get; set; }
    
        [Newtonsoft.Json.JsonProperty("regimeTributacao", Required = Newtonsoft.Json.Required.DisallowNull, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public RegimeTributacao RegimeTributacao { get; set; }
    
        [Newtonsoft.Json.JsonProperty("regimeEspecialTributacao", Required = Newtonsoft.Json.Required.DisallowNull, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public RegimeEspecialTributacao RegimeEspecialTributacao { get; set; }
    
    }

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class CadastrarEmpresaInput 
    {
        [Newtonsoft.Json.JsonProperty("razaoSocial", Required = Newtonsoft.Json.Required.AllowNull)]
        public string RazaoSocial { get; set; }
    
        /// <summary>
        /// Deve ser somente letras para MEI e somente números para os outros casos
        /// </summary>
        [Newtonsoft.Json.JsonProperty("ie", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Ie { get; set; }
    
        [Newtonsoft.Json.JsonProperty("im", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Im { get; set; }
    
        [Newtonsoft.Json.JsonProperty("cnpj", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Cnpj { get; set; }
    
        [Newtonsoft.Json.JsonProperty("regimeTributrio", Required = Newtonsoft.Json.Required.DisallowNull, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int RegimeTributrio { get; set; }
    
        [Newtonsoft.Json.JsonProperty("ambiente", Required = Newtonsoft.Json.Required.DisallowNull, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int Ambiente { get; set; }
    
        [Newtonsoft.Json.JsonProperty("cep", Required = Newtonsoft.Json.Required.AllowNull)]
        public string Cep { get; set; }
    
        [Newtonsoft.Json.JsonProperty("rua", Required = Newtonsoft.Json.Required.AllowNull)]
        public string Rua { get; set; }
    
        [Newtonsoft.Json.JsonProperty("numero", Required = Newtonsoft.Json.Required.AllowNull)]
        public string Numero { get; set; }
    
        [Newtonsoft.Json.JsonProperty("bairro", Required = Newtonsoft.Json.Required.AllowNull)]
        public string Bairro { get; set; }
    
        [Newtonsoft.Json.JsonProperty("cidade", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Cidade { get; set; }
    
        [Newtonsoft.Json.JsonProperty("codigoIBGE", Required = Newtonsoft.Json.Required.AllowNull)]
        public string CodigoIBGE { get; set; }
    
        [Newtonsoft.Json.JsonProperty("estado", Required = Newtonsoft.Json.Required.AllowNull)]
        public string Estado { get; set; }
    
        [Newtonsoft.Json.JsonProperty("email", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Email { get; set; }
    
        [Newtonsoft.Json.JsonProperty("idOrg", Required = Newtonsoft.Json.Required.Always)]
        public int IdOrg { get; set; }
    
        [Newtonsoft.Json.JsonProperty("idFil", Required = Newtonsoft.Json.Required.Always)]
        public int IdFil { get; set; }
    
        [Newtonsoft.Json.JsonProperty("nomeOrganizacao", Required = Newtonsoft.Json.Required.AllowNull)]
        public string NomeOrganizacao { get; set; }
    
    }

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class ConsultarEmpresasInput 
    {
        [Newtonsoft.Json.JsonProperty("razaoSocial", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string RazaoSocial { get; set; }
    
        [Newtonsoft.Json.JsonProperty("nomeOrganizacao", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string NomeOrganizacao { get; set; }
    
        [Newtonsoft.Json.JsonProperty("cnpj", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Cnpj { get; set; }
    
        [Newtonsoft.Json.JsonProperty("email", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Email { get; set; }
    
        [Newtonsoft.Json.JsonProperty("idOrg", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? IdOrg { get; set; }
    
        [Newtonsoft.Json.JsonProperty("idFilial", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? IdFilial { get; set; }
    
        [Newtonsoft.Json.JsonProperty("contarRegistro", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public bool? ContarRegistro { get; set; }
    
        [Newtonsoft.Json.JsonProperty("paginaAtual", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? PaginaAtual { get; set; }
    
        [Newtonsoft.Json.JsonProperty("numeroPorPagina", Required = Newtonsoft.Json.Required.Always)]
        public int NumeroPorPagina { get; set; }
    
    }

    [System.CodeDom.Compiler.GeneratedCode("NJsonSchema", "13.18.2.0 (NJsonSchema v10.8.0.0 (Newtonsoft.Json v11.0.0.0))")]
    public class ConsultarLogInput {
        [Newtonsoft.Json.JsonProperty("endpoint", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string Endpoint { get; set; }
    
        [Newtonsoft.Json.JsonProperty("cnpjEmpresa", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string CnpjEmpresa { get; set; }
    
        [Newtonsoft.Json.JsonProperty("razaoSocial", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public string RazaoSocial { get; set; }
    
        [Newtonsoft.Json.JsonProperty("idOrg", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? IdOrg { get; set; }
    
        [Newtonsoft.Json.JsonProperty("idFil", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public int? IdFil { get; set; }
    
        [Newtonsoft.Json.JsonProperty("dataDe", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public System.DateTimeOffset? DataDe { get; set; }
    
        [Newtonsoft.Json.JsonProperty("dataAte", Required = Newtonsoft.Json.Required.Default, NullValueHandling = Newtonsoft.Json.NullValueHandling.Ignore)]
        public System.DateTimeOffset? DataAte { get; set; }
    
        [Newtonsoft.Json.JsonProperty("contar", Required = Newtonsoft.Json.Required.Always)]
        public bool Contar { get; set; }
    
        [Newtonsoft.Json.JsonProperty("paginaAtual", Required = Newtonsoft.Json.Required.Always)]
        public int PaginaAtual { get; set; }
    
        [Newtonsoft.Json.JsonProperty("numeroPorPagina", Required = Newtonsoft.Json.Required.Always)]
        public int NumeroPorPagina { get; set; }
    
    }

}

#pragma warning restore  108
#pragma warning restore  114
#pragma warning restore  472
#pragma warning restore  219
