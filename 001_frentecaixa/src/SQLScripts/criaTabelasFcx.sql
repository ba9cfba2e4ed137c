-- Tables of the till database fcx_evvivo. The program runs this file as one batch (no GO), so each table is
-- created only when missing; atualizarTabelasFcx.sql then adds the columns an older database lacks.
IF OBJECT_ID('abertura_fechamento') IS NULL
CREATE TABLE abertura_fechamento (
    id_abertura_fechamento int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    codigo_operador int NULL,
    nome_operador nvarchar(100) NULL,
    data_abertura datetime NULL,
    data_fechamento datetime NULL,
    fechado bit NOT NULL DEFAULT 0,
    suprimento decimal(18,2) NULL,
    gt_abertura decimal(18,2) NULL,
    cancelamento_abertura decimal(18,2) NULL,
    gt_fechamento decimal(18,2) NULL,
    cancelamento_fechamento decimal(18,2) NULL,
    numero_ecf int NULL,
    numero_caixa int NULL,
    venda_bruta_diaria_abertura decimal(18,2) NULL,
    venda_bruta_diaria_fechamento decimal(18,2) NULL
);
IF OBJECT_ID('bancos_financeiros') IS NULL
CREATE TABLE bancos_financeiros (
    IdBancoERP int NULL,
    NomeBancoERP nvarchar(200) NULL
);
IF OBJECT_ID('cadastro_clientes') IS NULL
CREATE TABLE cadastro_clientes (
    id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    dados_cliente nvarchar(max) NULL
);
IF OBJECT_ID('carnes_parcelas') IS NULL
CREATE TABLE carnes_parcelas (
    id_registro_parcela int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    id_cupom int NULL,
    data_vencimento datetime NULL,
    valor_parcela decimal(18,2) NULL,
    numero_parcela int NULL,
    tipo_cupom varchar(2) NULL,
    liberado_integracao int NULL DEFAULT 0,
    controle_atualizacao_numero_cupom int NULL,
    cheque_numero nvarchar(50) NULL,
    cheque_emitente nvarchar(100) NULL,
    cheque_numero_banco nvarchar(20) NULL,
    numero_caixa int NULL,
    nome_maquina nvarchar(100) NULL,
    ip nvarchar(50) NULL,
    mac_address nvarchar(50) NULL,
    id_sha_parcela nvarchar(100) NULL,
    id_sha_pagamento nvarchar(100) NULL
);
IF OBJECT_ID('cidades') IS NULL
CREATE TABLE cidades (
    id_cidade int NULL,
    uf varchar(2) NULL,
    cidade nvarchar(100) NULL,
    codigo_ibge varchar(10) NULL
);
IF OBJECT_ID('cliente_pontuacao') IS NULL
CREATE TABLE cliente_pontuacao (
    id int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    dados_pontuacao nvarchar(max) NULL
);
IF OBJECT_ID('clientes_entrega') IS NULL
CREATE TABLE clientes_entrega (
    id_cliente int NOT NULL PRIMARY KEY,
    telefone nvarchar(20) NULL,
    nome nvarchar(100) NULL,
    endereco nvarchar(200) NULL,
    numero nvarchar(20) NULL,
    bairro nvarchar(100) NULL,
    cidade nvarchar(100) NULL,
    uf varchar(2) NULL,
    obs nvarchar(500) NULL,
    documento nvarchar(20) NULL
);
IF OBJECT_ID('CuponsSatFiscal') IS NULL
CREATE TABLE CuponsSatFiscal (
    IdRegistro int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Cupom nvarchar(20) NULL,
    Sessao nvarchar(20) NULL,
    Status nvarchar(20) NULL,
    LiteralStatus nvarchar(500) NULL,
    CupomCriptografado nvarchar(max) NULL,
    Chave nvarchar(60) NULL,
    ValorTotal nvarchar(20) NULL,
    CPFCNPJ nvarchar(20) NULL,
    Equipamento nvarchar(100) NULL,
    NumeroSerieEquipamentoSat nvarchar(50) NULL,
    CupomDecriptografado nvarchar(max) NULL,
    DataHoraTimeStamp nvarchar(30) NULL,
    DataRegistro datetime NULL,
    DataCFeFormatada nvarchar(30) NULL,
    QRCodeCriptografado nvarchar(max) NULL,
    RetornoEnviaVenda nvarchar(max) NULL,
    IdOrganizacao int NULL,
    IdFilial int NULL,
    NumeroCaixa int NULL,
    IdOs int NULL,
    IdClienteEntrega int NULL,
    IdPedidoERP int NULL,
    IdPedidoFilial int NULL,
    DadosEntrega nvarchar(max) NULL,
    DadosOrcamento nvarchar(max) NULL,
    IdOrcamentoLocal int NULL,
    NumeroCupomReenvio int NULL,
    NumeroCupomReenvioTipo nvarchar(10) NULL,
    NumeroCupomReenvioData nvarchar(30) NULL
);
IF OBJECT_ID('CuponsSatFiscalCancelamento') IS NULL
CREATE TABLE CuponsSatFiscalCancelamento (
    IdRegistro int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    IdCupom int NULL,
    Chave nvarchar(60) NULL,
    CodigoSefaz nvarchar(10) NULL,
    MsgSefaz nvarchar(500) NULL,
    CancelamentoCriptografado nvarchar(max) NULL,
    DataHoraTimeStamp nvarchar(30) NULL,
    AssinaturaQRCode nvarchar(max) NULL,
    Retorno nvarchar(max) NULL,
    NumeroCaixa int NULL
);
IF OBJECT_ID('cupom_formas_pagamento') IS NULL
CREATE TABLE cupom_formas_pagamento (
    id_pagamento int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    id_cupom int NULL,
    forma_pagamento nvarchar(50) NULL,
    valor_pago decimal(18,2) NULL,
    data datetime NULL,
    id_cliente int NULL,
    codigo_bandeira int NULL,
    numero_autorizacao nvarchar(50) NULL,
    codigo_operador int NULL,
    numero_ecf int NULL,
    numero_caixa int NULL,
    total_cupom decimal(18,2) NULL,
    tipo_cupom varchar(2) NULL,
    numero_parcelamento int NULL,
    codigo_vendedor int NULL,
    desconto_pagamento decimal(18,2) NULL,
    troco decimal(18,2) NULL,
    total_imposto_federal decimal(18,2) NULL,
    total_imposto_estadual decimal(18,2) NULL,
    id_sequencia nvarchar(20) NULL,
    sat_fiscal int NULL DEFAULT 0,
    liberado_integracao int NULL DEFAULT 0,
    controle_atualizacao_numero_cupom int NULL,
    dados_cliente_entrega nvarchar(max) NULL,
    dados_cliente_entrega_id_cliente int NULL,
    orcamento_local nvarchar(max) NULL,
    orcamento_local_id int NULL,
    ip nvarchar(50) NULL,
    mac_address nvarchar(50) NULL,
    nome_maquina nvarchar(100) NULL,
    id_cliente_pontuacao int NULL,
    doc_cliente_pontuacao nvarchar(20) NULL,
    utilizado_pontuacao_cliente int NULL,
    id_sha_pagamento nvarchar(100) NULL
);
IF OBJECT_ID('cupons_cancelados') IS NULL
CREATE TABLE cupons_cancelados (
    id_registro int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    numero_cupom nvarchar(20) NULL,
    data_cancelamento datetime NULL,
    tipo_cupom varchar(2) NULL,
    numero_caixa int NULL,
    nome_maquina nvarchar(100) NULL,
    id_operador int NULL,
    ip nvarchar(50) NULL,
    mac_address nvarchar(50) NULL
);
IF OBJECT_ID('cupons_itens_cancelados') IS NULL
CREATE TABLE cupons_itens_cancelados (
    id_registro int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    numero_cupom nvarchar(20) NULL,
    codigo_produto_retaguarda int NULL,
    sequencia int NULL,
    data_cancelamento datetime NULL,
    tipo_cupom varchar(2) NULL,
    numero_caixa int NULL,
    ip nvarchar(50) NULL,
    mac_address nvarchar(50) NULL,
    nome_maquina nvarchar(100) NULL,
    id_operador int NULL,
    qtd decimal(18,3) NULL,
    preco decimal(18,2) NULL,
    id_operador_movimento int NULL
);
IF OBJECT_ID('operadores_caixa') IS NULL
CREATE TABLE operadores_caixa (
    codigo_operador int NULL,
    nome_operador nvarchar(100) NULL,
    codigo_e_senha nvarchar(50) NULL,
    permite_exclusao int NULL
);
IF OBJECT_ID('orcamentos') IS NULL
CREATE TABLE orcamentos (
    id_orcamento int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    id_cliente_entrega int NULL,
    id_vendedor int NULL,
    data_registro_bd datetime NULL,
    data_emissao nvarchar(20) NULL,
    data_entrega nvarchar(20) NULL,
    mac_address_registro_bd nvarchar(50) NULL,
    total_pedido decimal(18,2) NULL,
    qtd_itens decimal(18,3) NULL,
    converteu_ticket int NULL DEFAULT 0,
    data_conversao_ticket datetime NULL,
    id_operador_conversao_ticket int NULL,
    mac_address_conversao_ticket nvarchar(50) NULL,
    status bit NULL DEFAULT 1,
    obs nvarchar(max) NULL,
    emite_nfe bit NULL,
    emite_nfp bit NULL,
    receber_na_entrega bit NULL,
    integrado int NULL DEFAULT 0,
    id_sha_orcamento nvarchar(100) NULL,
    id_vendedor_exclusao int NULL,
    data_exclusao datetime NULL
);
IF OBJECT_ID('orcamentos_itens') IS NULL
CREATE TABLE orcamentos_itens (
    id_orcamento int NULL,
    sequencia int NULL,
    id_sku int NULL,
    codigo_ean nvarchar(20) NULL,
    preco decimal(18,2) NULL,
    qtd decimal(18,3) NULL,
    nome_produto nvarchar(200) NULL,
    id_sequencia_filho int NULL
);
IF OBJECT_ID('produtos') IS NULL
CREATE TABLE produtos (
    codigo_produto nvarchar(20) NULL,
    nome_produto nvarchar(200) NULL,
    preco decimal(18,2) NULL,
    und nvarchar(10) NULL,
    aliquota nvarchar(10) NULL,
    valor_aliquota decimal(18,2) NULL,
    codigo_produto_retaguarda bigint NULL,
    ncm nvarchar(10) NULL,
    imposto_codigo_cfop nvarchar(10) NULL,
    imposto_codigo_origem nvarchar(10) NULL,
    imposto_codigo_cst nvarchar(10) NULL,
    imposto_codigo_csosn nvarchar(10) NULL,
    imposto_codigo_pis nvarchar(10) NULL,
    imposto_codigo_cofins nvarchar(10) NULL,
    balanca int NULL,
    nome_cupom nvarchar(100) NULL,
    marca nvarchar(100) NULL,
    aliquota_pis decimal(18,4) NULL,
    aliquota_cofins decimal(18,4) NULL,
    id_sequencia_produto_filho int NULL DEFAULT 0,
    ids_atributos_produto_filho nvarchar(200) NULL,
    sequencia_und_qtd_pacote int NULL,
    und_qtd_pacote decimal(18,3) NULL,
    ibpt_federal decimal(18,2) NULL,
    ibpt_estadual decimal(18,2) NULL,
    qtd_atacado decimal(18,3) NULL,
    preco_atacado decimal(18,2) NULL
);
IF OBJECT_ID('produtos_estoque') IS NULL
CREATE TABLE produtos_estoque (
    id_sku int NULL,
    qtd_estoque decimal(18,3) NULL,
    id_sequencia_filho int NULL DEFAULT 0
);
IF OBJECT_ID('sangrias') IS NULL
CREATE TABLE sangrias (
    id_sangria int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    id_abertura_fechamento int NULL,
    valor_sangria decimal(18,2) NULL,
    data_sangria datetime NULL,
    obs nvarchar(500) NULL,
    id_operador int NULL,
    numero_caixa int NULL,
    numero_pdv int NULL,
    ip nvarchar(50) NULL,
    mac_address nvarchar(50) NULL,
    nome_maquina nvarchar(100) NULL
);
IF OBJECT_ID('ufs') IS NULL
CREATE TABLE ufs (
    id_uf int NULL,
    uf varchar(2) NULL
);
IF OBJECT_ID('vendas_itens') IS NULL
CREATE TABLE vendas_itens (
    id_item_venda int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    numero_ecf int NULL,
    id_operador int NULL,
    cupom_fiscal int NULL,
    codigo_barras nvarchar(20) NULL,
    qtd decimal(18,3) NULL,
    preco_produto decimal(18,2) NULL,
    tipo_aliquota nvarchar(10) NULL,
    valor_aliquota decimal(18,2) NULL,
    sequencia int NULL,
    numero_caixa int NULL,
    data_cadastro datetime NULL,
    cpf_cnpj nvarchar(20) NULL,
    codigo_produto_retaguarda int NULL,
    tipo_cupom varchar(2) NULL,
    ncm nvarchar(10) NULL,
    aliquota_federal decimal(18,2) NULL,
    aliquota_estadual decimal(18,2) NULL,
    sat_fiscal int NULL DEFAULT 0,
    liberado_integracao int NULL DEFAULT 0,
    controle_atualizacao_numero_cupom int NULL,
    id_sequencia_produto_filho int NULL,
    ids_atributos_produto_filho nvarchar(200) NULL,
    sequencia_und_qtd_pacote int NULL,
    und_qtd_pacote decimal(18,3) NULL,
    ip nvarchar(50) NULL,
    mac_address nvarchar(50) NULL,
    config nvarchar(max) NULL,
    nome_maquina nvarchar(100) NULL,
    id_cliente_pontuacao int NULL,
    doc_cliente_pontuacao nvarchar(20) NULL,
    nome_cliente_pontuacao nvarchar(100) NULL,
    utilizado_pontuacao_cliente int NULL,
    qtd_atacado decimal(18,3) NULL,
    preco_atacado decimal(18,2) NULL,
    id_sha nvarchar(100) NULL,
    statusItem nvarchar(20) NULL
);
IF OBJECT_ID('vendedores') IS NULL
CREATE TABLE vendedores (
    codigo_vendedor int NULL,
    nome_vendedor nvarchar(100) NULL,
    senha nvarchar(50) NULL
);
