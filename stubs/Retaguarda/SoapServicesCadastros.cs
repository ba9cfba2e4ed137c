// Stand-in for the back office (not the real service): registers and look-ups - clients, receivables, products and
// stock, scale files, comandas, encomendas, service orders, ERP orders, CEP and e-mail (SOAP services of 001_frentecaixa).
using System.Text.Json.Nodes;

public static partial class SoapServices
{
    static bool Filial(JsonObject o, R r) => o["IdFilial"] == null || Num(o, "IdFilial") == r.I("idFilial") || r.I("idFilial") == 0;

    static void Cadastros()
    {
        // ---- clientes ----
        On("clientes", "listaClientesPDV", r =>
        {
            string nome = r.S("nomeCliente").Trim(), doc = Digitos(r.S("cpfCnpj"));
            int id = r.I("idCliente");
            if (nome == "" && doc == "" && id <= 0) return "ERRO-Informe nome, documento ou código do cliente";
            var achados = L("clientes").Where(c => (nome == "" || Str(c, "nomeCliente").Contains(nome, StringComparison.OrdinalIgnoreCase))
                && (doc == "" || Digitos(Str(c, "Documento")) == doc) && (id <= 0 || Num(c, "idCliente") == id)).ToList();
            if (r.I("buscaClienteLiberadoParaCompraFidelidade") == 1)
                achados = achados.Where(c => Num(c, "LimiteCredito") - EmAberto((int)Num(c, "idCliente")) >= r.D("valorCompra")).ToList();
            return achados.Count == 0 ? "ERRO-Cliente não encontrado" : XList("clientesPDV", "clientePDV", achados);
        });
        On("clientes", "insereEditaCliente", r =>
        {
            if (Parse(r.S("strDadosJson")) is not JsonArray lista) return "ERRO - dados do cliente inválidos";
            foreach (var c in lista.OfType<JsonObject>())
            {
                if (Str(c, "nomeCliente") == "") return "ERRO - nome do cliente obrigatório";
                var atual = L("clientes").FirstOrDefault(x => Num(c, "idCliente") > 0 && Num(x, "idCliente") == Num(c, "idCliente"))
                    ?? L("clientes").FirstOrDefault(x => Digitos(Str(c, "Documento")) != "" && Digitos(Str(x, "Documento")) == Digitos(Str(c, "Documento")));
                if (atual == null)
                {
                    atual = Obj(("idCliente", NovoId("clientes", "idCliente").ToString()), ("SaldoEmValorPontosCliente", 0), ("SaldoEmPontosCliente", 0),
                        ("SaldoMinimoResgatePontuacaoCliente", 0), ("LimiteCredito", 0));
                    L("clientes").Add(atual);
                }
                // The till doesn't manage credit limit, closing day and points: a client already held keeps them.
                string[] daRetaguarda = atual["nomeCliente"] == null ? [] : ["LimiteCredito", "DiaFechamentoFidelidade", "SaldoEmValorPontosCliente", "SaldoEmPontosCliente", "SaldoMinimoResgatePontuacaoCliente"];
                foreach (var kv in c.Where(kv => kv.Key != "idCliente" && kv.Value != null && !daRetaguarda.Contains(kv.Key)).ToList()) atual[kv.Key] = kv.Value.DeepClone();
            }
            return "OK";
        });
        On("clientes", "insereUtilizacaoPontuacaoCliente", r =>
        {
            var n = Parse(r.S("strJSON"));
            foreach (var u in n is JsonArray a ? a.OfType<JsonObject>() : new[] { n.AsObject() })
            {
                var c = L("clientes").FirstOrDefault(x => Num(x, "idCliente") == Num(u, "IdCliente")
                    || Digitos(Str(u, "CPFCliente")) != "" && Digitos(Str(x, "Documento")) == Digitos(Str(u, "CPFCliente")));
                if (c == null || Num(c, "SaldoEmPontosCliente") < Num(u, "Pontos")) return 0;
                c["SaldoEmPontosCliente"] = Num(c, "SaldoEmPontosCliente") - Num(u, "Pontos");
                c["SaldoEmValorPontosCliente"] = Math.Max(0, Num(c, "SaldoEmValorPontosCliente") - Num(u, "ValorUtilizado"));
                L("pontuacaoUtilizada").Add(Copia(u));
            }
            return 1;
        });
        // IdCliente is the till's own row id (above zero the till updates that row), so the clients go without it
        On("clientes", "listaCadastroClientesEntregaFrenteCaixa", r =>
            XList("ClienteEntrega", "ClienteEntrega", L("clientesEntrega").Where(c => Filial(c, r)).Select(c => Copia(c, "IdFilial", "IdCliente"))));
        On("clientes", "listaUFIBGE", r => Json(L("ufs")));
        On("clientes", "listaCidadesIBGE", r => Json(L("cidades").Where(c => r.S("uf") == "" || Str(c, "UF") == r.S("uf"))));
        On("clientes", "listaBancosFebraban", r =>
            Json(L("bancos").Where(b => r.I("codigoFebrabanBanco") <= 0 || Dec(Str(b, "NumeroBanco")) == r.I("codigoFebrabanBanco"))));
        On("clientes", "listaFormasPagamentoFilial", r => XList("formasPagamentoFiliais", "formasPagamentoFiliais",
            L("formasPagamento").Where(f => Filial(f, r)).Select(f => Obj(("IdFormaPagamentoFilal", Num(f, "IdFormaPagamentoFilal")), ("FormaPagamento", Str(f, "FormaPagamento"))))));

        // ---- contas a receber: one row per instalment (NumeroParcela 0 = account without instalments) ----
        On("clientes", "listaContaReceberParaPagamentoCaixa", r =>
        {
            var status = r.S("statusPagamento");
            var lista = L("contasReceber").Where(c => (r.I("idConta") <= 0 || Num(c, "IdContaReceber") == r.I("idConta"))
                && (r.I("idCliente") <= 0 || Num(c, "IdPessoa") == r.I("idCliente")) && (status == "" || Str(c, "ContaPaga").Equals(status, StringComparison.OrdinalIgnoreCase))
                && NoPeriodo(Str(c, "DataLancamento"), r.S("dataDeLancamento"), r.S("dataAteLancamento"))
                && NoPeriodo(Str(c, "DataVencimento"), r.S("dataDeVencimento"), r.S("dataAteVencimento"))
                && NoPeriodo(Str(c, "DataPagamento"), r.S("dataPagamentoDe"), r.S("dataPagamentoAte"))
                && (r.I("idTroca") <= 0 || Num(c, "IdTroca") == r.I("idTroca"))).ToList();
            foreach (var c in lista)
            {
                var venc = Data(Str(c, "DataVencimento"));
                c["QtdDiasPagamentoAberto"] = Str(c, "ContaPaga") == "True" || venc == null ? "0" : Math.Max(0, (DateTime.Today - venc.Value.Date).Days).ToString();
                c["SaldoReceber"] = Str(c, "ContaPaga") == "True" ? 0 : ValorConta(c) - Num(c, "TotalPagoNoParcial");
            }
            return XList("ListaContasReceber", "contaReceber", lista.Select(c => Copia(c, "IdTroca", "IdFilial", "NumeroCupom", "TipoCupom")));
        });
        On("clientes", "pagaContaReceber", r => Receber(Conta(r.I("idConta"), r.I("numeroParcela")), null, r.I("idFormaPagamentoFilial"),
            r.I("idOperador"), r.I("cx"), r.D("jurosCalculado"), r.D("multaCalculada")));
        On("clientes", "adicionaPagamentoParcialContaReceber", r => Receber(Conta(r.I("idContaReceber"), r.I("numeroParcela")), r.D("valor"),
            r.I("idFormaPagamentoFilial"), r.I("idOperador"), r.I("numeroCaixaRecebimento"), 0, 0));
        On("clientes", "pagaVariasContasReceber", r =>
        {
            decimal pago = 0; var erros = new List<string>();
            foreach (var p in Parse(r.S("jsonContas")).AsArray().OfType<JsonObject>())
            {
                var c = Conta((int)Num(p, "IdConta"), (int)Num(p, "NumeroParcela"));
                var antes = c == null ? 0 : Num(c, "ValorPago");
                var res = Receber(c, null, (int)Num(p, "IdFormaPagamentoFilial"), (int)Num(p, "IdOperador"), (int)Num(p, "NumeroCx"), 0, 0);
                if (res == "1") pago += Num(c, "ValorPago") - antes; else erros.Add($"{Num(p, "IdConta")}/{Num(p, "NumeroParcela")}: {res}");
            }
            return Json(new { status = erros.Count == 0 ? "1" : "0", mensagem = erros.Count == 0 ? "Contas pagas" : string.Join("; ", erros), valorPago = BrNum(pago) });
        });

        // ---- produtos, estoque, balança ----
        On("produtos", "listaProdtoPdv", r => { GeraCarga(r.I("idFilial"), r.I("numeroCaixa"), int.TryParse(r.S("qtdRegistrosImportarCargaAutomatica"), out var q) ? q : 0); return "1"; });
        On("produtos", "solicitaCargaGeraCaixa", r =>
        {
            if (r.I("numeroCaixa") <= 0) return "Informe o número do caixa";
            return $"Carga solicitada para o caixa {r.I("numeroCaixa")}: {GeraCarga(r.I("idFilial"), r.I("numeroCaixa"), 0)} produto(s)";
        });
        On("produtos", "verificaArquivosDeCargarDeProdutosParaImportar", r => Cargas(r).Count().ToString());
        On("produtos", "retornaArquivoCargaProdutosParaAtualizar", r => Cargas(r).Select(c => "arquivos/carga/" + Str(c, "Nome")).FirstOrDefault() ?? "");
        On("produtos", "deletaArquivoCargaProdutosAtualizado", r =>
        {
            var nome = r.S("arquivoExcluir").Replace('\\', '/').Split('/').Last();
            return L("cargas").RemoveAll(c => Str(c, "Nome") == nome) > 0 ? "Arquivo de carga excluído" : "Arquivo de carga não encontrado";
        });
        On("produtos", "listaEstoqueItensParaIntegrar", r => L("estoque").Any(e => Filial(e, r) && !Integrado(e))
            ? Json(L("estoque").Where(e => Filial(e, r) && !Integrado(e)).Select(e => new { IdSku = (int)Num(e, "IdSku"), Qtd = Num(e, "Qtd").ToString(Br), SequenciaFilho = Str(e, "SequenciaFilho") })) : "");
        On("produtos", "atualizaRetornoIntegracaoEstoque", r =>
        {
            foreach (var i in Parse(r.S("strItensJson")).AsArray().OfType<JsonObject>())
                foreach (var e in L("estoque").Where(e => Filial(e, r) && Num(e, "IdSku") == Num(i, "IdSku") && Str(e, "SequenciaFilho") == Str(i, "SequenciaFilho")))
                    e["Integrado"] = true;
            return "OK";
        });
        On("produtos", "listaUltimoArquivoBalancaGerado", r => LinkBalanca(r, "PLU"));
        On("produtos", "listaArquivoNutricaoBalancaGerado", r => LinkBalanca(r, "NUTRICAO"));

        // ---- comandas (pré-venda) ----
        On("comanda_pre_venda", "listaComanda", r =>
        {
            var cmds = L("comandas").Where(c => Num(c, "IdFilial") == Dec(r.S("idFilial")) && Num(c, "NumeroComanda") == Dec(r.S("NumeroComanda")) && Num(c, "ComandaFechada") == 0).ToList();
            return cmds.Count == 0 ? $"Comanda {r.S("NumeroComanda")} não encontrada ou já fechada-MSG"
                : XList("VendasComandaPDV", "VendasComandaPDV", cmds, null, new() { ["ItensVenda"] = "VendasComandaPDVItens" });
        });
        On("comanda_pre_venda", "confirmaBaixaComanda", r =>
        {
            var c = L("comandas").FirstOrDefault(x => Num(x, "IdVendaComanda") == r.I("idComanda"));
            if (c == null || Num(c, "ComandaFechada") == 1) return $"ERRO_BAIXA_COMANDA-comanda {r.I("idComanda")} não encontrada ou já baixada";
            c["ComandaFechada"] = 1; c["DataPagamento"] = r.S("dataPagamento"); c["Cupom"] = r.I("pCupom"); c["TipoCupom"] = r.S("pTipoCupom");
            c["StatusPagamentoEncomenda"] = r.S("pStatusPagamentoEncomenda"); c["IdOperadorPagamento"] = r.I("pIdOperadorPagamento");
            return $"Comanda {Num(c, "NumeroComanda")} baixada-MSG";
        });

        // ---- encomendas ----
        On("encomenda", "listaItensEncomenda", r => XList("EncomendasProdutosItens", "EncomendasProdutosItens",
            L("encomendas").Where(e => Num(e, "IdEncomenda") == r.I("pIdEncomenda")).SelectMany(e => e["Itens"].AsArray().OfType<JsonObject>())));
        On("encomenda", "confirmaRetiradaIntes", r =>
        {
            var pedidos = Parse(r.S("strItens")).AsArray().OfType<JsonObject>().ToList();
            var itens = pedidos.Select(p => (p, i: L("encomendas").Where(e => Num(e, "IdEncomenda") == Num(p, "IdEncomenda"))
                .SelectMany(e => e["Itens"].AsArray().OfType<JsonObject>()).FirstOrDefault(i => Num(i, "IdEncomendaProduto") == Num(p, "IdEncomendaProduto")))).ToList();
            if (itens.FirstOrDefault(x => x.i == null || Num(x.p, "QtdSeparada") > Num(x.i, "QtdSeparada")) is { p: not null } ruim)
                return $"Item {Str(ruim.p, "NomeProduto")} sem quantidade separada suficiente para a retirada";
            var controle = NovoId("historicoEntregas", "IdControleEntrega");
            foreach (var (p, i) in itens)
            {
                i["QtdSeparada"] = Num(i, "QtdSeparada") - Num(p, "QtdSeparada");
                i["QtdEntregue"] = Num(i, "QtdEntregue") + Num(p, "QtdSeparada");
                L("historicoEntregas").Add(Obj(("IdHistorico", NovoId("historicoEntregas", "IdHistorico")), ("IdOrganizacao", Dec(r.S("pIdOrganizacao"))),
                    ("IdFilial", r.I("idFilial")), ("IdEncomenda", Num(p, "IdEncomenda")), ("IdEncomendaProduto", Num(p, "IdEncomendaProduto")),
                    ("IdProduto", Num(i, "IdSku")), ("NomeProduto", Str(i, "NomeProduto")), ("IdOperador", r.I("idOperadoCx")),
                    ("Qtd", Num(p, "QtdSeparada")), ("DataRegistroBD", DateTime.Now.ToString("s")), ("IdControleEntrega", controle)));
            }
            return "OK";
        });
        On("encomenda", "listaHistoricoEntregasEncomenda", r => Json(L("historicoEntregas").Where(h => Num(h, "IdEncomenda") == r.I("idEncomenda"))));
        On("encomenda", "imprimiSegundaViaEncomenda", r =>
        {
            var e = L("encomendas").FirstOrDefault(x => Num(x, "IdEncomenda") == r.I("idEncomenda"));
            if (e == null) return $"ENCOMENDA {r.I("idEncomenda")} NÃO ENCONTRADA";
            var itens = e["Itens"].AsArray().OfType<JsonObject>().ToList();
            return string.Join("\r\n", new[] { "SEGUNDA VIA DE ENCOMENDA", $"ENCOMENDA N.º {r.I("idEncomenda")}", $"CLIENTE: {Str(e, "NomeCliente")}",
                $"ENTREGA: {Str(e, "DataEntrega")}", "------------------------------------" }
                .Concat(itens.Select(i => $"{Num(i, "IdSku")} {Str(i, "NomeProduto")}\r\n  {Num(i, "QtdEncomenda"):0.###} x {BrNum(Num(i, "Preco"))} ENTREGUE {Num(i, "QtdEntregue"):0.###}"))
                .Append("------------------------------------").Append("TOTAL " + BrNum(itens.Sum(i => Num(i, "QtdEncomenda") * Num(i, "Preco")))));
        });

        // ---- ordens de serviço, pedidos do ERP ----
        On("os_pdv", "listaProdutosOS", r => XList("OSPDV", "OSPDV", L("ordensServico").Where(o => Filial(o, r) && NoPeriodo(Str(o, "Data"), r.S("dataDe"), r.S("dataAte")))
            .Select(o => Copia(o, "IdFilial", "IdVendedor")), null, new() { ["Itens"] = "OSProdutos" }));
        On("cupom", "listaItensOsCupom", r => L("ordensServico").FirstOrDefault(o => Num(o, "IdOs") == r.I("idOs")) is { } os
            ? XList("cupomFiscalItensPDV", "cupomFiscalItensPDV", os["Itens"].AsArray().OfType<JsonObject>().Select(i => Obj(("IdProduto", Num(i, "IdProduto")),
                ("Preco", BrNum(Num(i, "Preco"))), ("QTD", Num(i, "Qtd")), ("CodigoBarras", Str(i, "CodigoEAN")), ("IdVendedor", Num(os, "IdVendedor")))))
            : $"ERRO-OS {r.I("idOs")} não encontrada");
        On("pedidos_erp", "listaPedidosERP", r => XList("PedidoERP", "PedidoERP", L("pedidosERP").Where(p => Filial(p, r)
            && (r.I("idPedido") > 0 ? Num(p, "IdPedido") == r.I("idPedido") : NoPeriodo(Str(p, "Data"), r.S("dataDe"), r.S("dataAte")))).Select(p => Copia(p, "IdFilial")),
            null, new() { ["Itens"] = "pedidoItens" }));

        // ---- CEP, e-mail ----
        On("cep", "consultaCEP", r => L("ceps").FirstOrDefault(c => Digitos(Str(c, "cep")) == Digitos(r.S("cep")) && Digitos(r.S("cep")).Length == 8) is { } c
            ? Json(c) : $"ERRO - CEP {r.S("cep")} não encontrado");
        On("enviar_email", "enviarEmailFcxCloud", r =>
        {
            var para = r.Body.Elements().First(e => e.Name.LocalName == "para").Elements().Select(e => e.Value).ToList();
            if (para.Count == 0 || para.Any(p => !System.Net.Mail.MailAddress.TryCreate(p, out _))) return "ERRO - destinatário inválido";
            var anexos = r.Body.Elements().First(e => e.Name.LocalName == "arquivos").Elements().Select(a => a.Elements().Select(x => x.Value).ToArray()).ToList();
            if (anexos.Any(a => a.Length != 2 || a[0] == "ERRO")) return "ERRO - anexo inválido";
            // Unlike the back office's e-mail service, which delivers the message, this stub sends
            // nothing: after checking the addresses and attachments it only adds a record of
            // sender, recipients, subject, text and attachment count to the emails list.
            L("emails").Add(Obj(("De", r.S("nomeDe")), ("Para", string.Join(";", para)), ("Assunto", r.S("assunto")), ("Texto", r.S("textMsg")), ("Anexos", anexos.Count)));
            return "OK";
        });
    }

    static decimal EmAberto(int idCliente) => L("contasReceber").Where(c => Num(c, "IdPessoa") == idCliente && Str(c, "ContaPaga") != "True")
        .Sum(c => ValorConta(c) - Num(c, "TotalPagoNoParcial"));
    static decimal ValorConta(JsonObject c) => Num(c, "NumeroParcela") > 0 ? Num(c, "ValorParcela") : Num(c, "ValorTotal");
    static JsonObject Conta(int id, int parcela) =>
        L("contasReceber").FirstOrDefault(c => Num(c, "IdContaReceber") == id && Num(c, "NumeroParcela") == parcela);

    // Pays an account row in full (valor null) or in part; records the receipt for the till's closing report.
    static string Receber(JsonObject c, decimal? valor, int forma, int operador, int caixa, decimal juros, decimal multa)
    {
        if (c == null) return "Conta não encontrada";
        if (Str(c, "ContaPaga") == "True") return "Esta conta já está paga";
        var fp = L("formasPagamento").FirstOrDefault(f => Num(f, "IdFormaPagamentoFilal") == forma);
        if (fp == null) return "Forma de pagamento inválida";
        var saldo = ValorConta(c) - Num(c, "TotalPagoNoParcial");
        var pago = valor ?? saldo + juros + multa;
        if (pago <= 0 || valor > saldo) return $"Valor inválido: o saldo desta conta é {BrNum(saldo)}";
        if (valor != null) c["TotalPagoNoParcial"] = Num(c, "TotalPagoNoParcial") + pago;
        if (valor == null || valor == saldo) { c["ContaPaga"] = "True"; c["DataPagamento"] = DateTime.Now.ToString("dd/MM/yyyy"); }
        c["ValorPago"] = Num(c, "ValorPago") + pago; c["Juros"] = Num(c, "Juros") + juros; c["Multa"] = Num(c, "Multa") + multa;
        L("recebimentos").Add(Obj(("IdContaReceber", Num(c, "IdContaReceber")), ("NumeroParcela", Num(c, "NumeroParcela")), ("NomeCliente", Str(c, "NomeCliente")),
            ("FormaPagamento", Str(fp, "FormaPagamento")), ("ValorPago", pago), ("IdOperador", operador), ("NumeroCaixa", caixa), ("Data", Agora())));
        return "1";
    }

    static bool Integrado(JsonObject e) => e["Integrado"] is JsonValue v && v.GetValue<bool>();
    static IEnumerable<JsonObject> Cargas(R r) => L("cargas").Where(c => Num(c, "IdFilial") == r.I("idFilial") && Num(c, "NumeroCaixa") == r.I("numeroCaixa"));

    // Writes a load file for one till: the products (limited to qtd when above zero) with this branch's stock.
    static int GeraCarga(int filial, int caixa, int qtd)
    {
        var prods = L("produtos").Select(p =>
        {
            var c = Copia(p);
            c["QtdEstoqueFilial"] = L("estoque").Where(e => Num(e, "IdFilial") == filial && Num(e, "IdSku") == Num(p, "CodigoProdutoRetaguarda")
                && Str(e, "SequenciaFilho") == Num(p, "IdSeqenciaProdutoFilho").ToString()).Sum(e => Num(e, "Qtd")).ToString(Br); // read by CDbl under pt-BR
            return c;
        }).Take(qtd > 0 ? qtd : int.MaxValue).ToList();
        L("cargas").Add(Obj(("IdFilial", filial), ("NumeroCaixa", caixa), ("Nome", $"carga_{filial}_{caixa}_{Guid.NewGuid():N}.txt"), ("Conteudo", Gzip64(Json(prods)))));
        return prods.Count;
    }

    static string LinkBalanca(R r, string tipo) => L("arquivosBalanca").LastOrDefault(a => Filial(a, r) && Str(a, "Tipo") == tipo) is { } a
        ? $"http://{r.Host}/arquivos/balanca/{Str(a, "Nome")}" : "";
}
