// Stand-in for the back office (not the real service): what the till uploads - coupons with items and payments,
// cancellations, SAT fiscal coupons, loyalty instalments, budgets, openings/closings, sangrias and trocas - and the
// lists, receipts and the last till config answered from them (SOAP services of 001_frentecaixa).
using System.Text.Json.Nodes;

public static partial class SoapServices
{
    // A coupon is keyed by branch, till, number and type; it is created by the first item or payment that names it.
    static JsonObject Cupom(int filial, int caixa, long numero, string tipo, string data = null)
    {
        var c = L("cupons").FirstOrDefault(x => Num(x, "IdFilial") == filial && Num(x, "NumeroCaixa") == caixa && Num(x, "Numero") == numero
            && (tipo == "" || Str(x, "TipoCupom") == tipo));
        if (c == null && data != null)
            L("cupons").Add(c = Obj(("IdFilial", filial), ("NumeroCaixa", caixa), ("Numero", numero), ("TipoCupom", tipo), ("Data", Data(data)?.ToString("dd/MM/yyyy HH:mm:ss") ?? Agora()),
                ("Status", "ATIVO"), ("Itens", new JsonArray()), ("Pagamentos", new JsonArray())));
        return c;
    }
    static IEnumerable<JsonObject> Arr(JsonObject o, string k) => o[k] is JsonArray a ? a.OfType<JsonObject>() : [];
    static string NomeDe(string lista, string campoId, decimal id, string campoNome) =>
        L(lista).FirstOrDefault(x => Num(x, campoId) == id) is { } o ? Str(o, campoNome) : "";

    static string Cancela(JsonObject c, string motivo, int operador)
    {
        if (Str(c, "Status") == "CANCELADO") return $"Cupom {Num(c, "Numero")} já está cancelado";
        c["Status"] = "CANCELADO"; c["Motivo"] = motivo; c["DataCancelamento"] = Agora(); c["IdOperadorCancelamento"] = operador;
        foreach (var i in Arr(c, "Itens")) Estoque((int)Num(c, "IdFilial"), (int)Num(i, "IdProduto"), Str(i, "SequenciaFilho"), Str(i, "Status") == "CANCELADO" ? 0 : Num(i, "Qtd"));
        return "1";
    }
    static void Estoque(int filial, int sku, string seq, decimal delta)
    {
        var e = L("estoque").FirstOrDefault(x => Num(x, "IdFilial") == filial && Num(x, "IdSku") == sku && Str(x, "SequenciaFilho") == seq);
        if (e == null || delta == 0) return;
        e["Qtd"] = Num(e, "Qtd") + delta; e["Integrado"] = false;
    }

    static void Vendas()
    {
        // ---- cupom ----
        On("cupom", "registraVendaItem", r =>
        {
            var c = Cupom(r.I("idFilial"), r.I("numeroCaixa"), long.Parse(r.S("numeroCupomFiscal")), r.S("tipoCupom"), r.S("dataVenda"));
            var seq = r.S("idSequenciaFilho") is "" or "0" ? "0" : r.S("idSequenciaFilho");
            var itens = c["Itens"].AsArray();
            if (Arr(c, "Itens").Any(i => Num(i, "Sequencia") == r.I("sequencia"))) return "1"; // resent after a lost reply: already held
            var prod = L("produtos").FirstOrDefault(p => Num(p, "CodigoProdutoRetaguarda") == r.I("codigoProdutoRetaguarda") || Str(p, "CodigoBarras") == r.S("codigoBarras"));
            itens.Add(Obj(("Sequencia", r.I("sequencia")), ("IdProduto", r.I("codigoProdutoRetaguarda")), ("CodigoBarras", r.S("codigoBarras")),
                ("NomeProduto", prod == null ? "" : Str(prod, "NomeProduto")), ("Unidade", prod == null ? "" : Str(prod, "UndProduto")), ("Qtd", r.D("qtdDoItem")),
                ("Preco", r.D("precoDoItem")), ("TipoAliquota", r.S("tipoDaAliquota")), ("ValorAliquota", r.D("valorAliquota")), ("NCM", r.S("pNCM")),
                ("SequenciaFilho", seq), ("IdOperador", r.I("idOperador")), ("IdPdv", r.I("idPdv")), ("Status", "ATIVO")));
            if (c["Documento"] == null || Str(c, "Documento") == "") c["Documento"] = r.S("cpfcnpj");
            if (r.I("idClientePontuacao") > 0) c["IdClientePontuacao"] = r.I("idClientePontuacao");
            Estoque(r.I("idFilial"), r.I("codigoProdutoRetaguarda"), seq, -r.D("qtdDoItem"));
            if (r.S("configAtual").TrimStart().StartsWith('<'))
            {
                L("configsCaixa").RemoveAll(x => Str(x, "Mac") == r.S("macAdressOrigem"));
                L("configsCaixa").Add(Obj(("Mac", r.S("macAdressOrigem")), ("Xml", r.S("configAtual"))));
            }
            return "1";
        });
        On("cupom", "cancelaItemCupom", r =>
        {
            var c = Cupom(r.I("idEmpresa"), r.I("numeroCaixa"), long.Parse(r.S("idCupom")), r.S("tipoCupom"), r.S("dataCancelamento"));
            var i = Arr(c, "Itens").FirstOrDefault(x => Num(x, "Sequencia") == r.I("sequencia"));
            if (i == null) c["Itens"].AsArray().Add(i = Obj(("Sequencia", r.I("sequencia")), ("IdProduto", r.I("codProdutoRetaguarda")), ("Qtd", r.D("qtd")), ("Preco", r.D("preco")), ("SequenciaFilho", "0")));
            else if (Str(i, "Status") == "CANCELADO") return $"Item {r.I("sequencia")} já cancelado";
            else Estoque(r.I("idEmpresa"), (int)Num(i, "IdProduto"), Str(i, "SequenciaFilho"), Num(i, "Qtd"));
            i["Status"] = "CANCELADO"; i["IdOperadorAutorizaCancelamento"] = r.I("idOperadorAutorizaCancelamento"); i["DataCancelamento"] = r.S("dataCancelamento");
            return "1";
        });
        On("cupom", "atualizaFormaPagamentoCupom", r =>
        {
            var c = Cupom(r.I("idFilial"), r.I("numeroCaixa"), long.Parse(r.S("idCupom")), r.S("tipoCupom"), r.S("dataPagamento"));
            if (r.S("formaPagamento") == "") return "ERRO - forma de pagamento não informada";
            var id = L("cupons").SelectMany(x => Arr(x, "Pagamentos")).Select(p => (int)Num(p, "IdPagamento")).DefaultIfEmpty(0).Max() + 1;
            c["Pagamentos"].AsArray().Add(Obj(("IdPagamento", id), ("FormaPagamento", r.S("formaPagamento")), ("Valor", r.D("valor")), ("IdCliente", r.I("idCliente")),
                ("IdOperador", r.I("idOperador")), ("IdPdv", r.I("idECF")), ("CodigoBandeira", r.I("codigoBandeira")), ("Autorizacao", r.S("numeroAutorizacao")),
                ("IdVendedor", r.I("idVendedor")), ("Desconto", r.D("desconto")), ("QtdParcelas", r.I("qtdParcelaFidelidade")), ("Data", Data(r.S("dataPagamento"))?.ToString("dd/MM/yyyy HH:mm:ss") ?? Agora()),
                ("Troco", r.D("troco")), ("Sequencia", r.I("sequenciaPagamento"))));
            c["TotalCupom"] = r.D("totalCupom"); c["IdOperador"] = r.I("idOperador"); c["IdVendedor"] = r.I("idVendedor");
            // Every payment row carries the coupon's discount and change (the till's readers take one row's): not summed.
            c["Troco"] = r.D("troco"); c["Desconto"] = r.D("desconto");
            foreach (var (k, v) in new[] { ("DadosClienteEntrega", r.S("entregaLocalDadosCliente")), ("DadosOrcamentoLocal", r.S("orcamentoLocal")),
                ("DocClientePontuacao", r.S("docClientePontuacao")), ("IdCliente", r.I("idCliente").ToString()), ("IdOrcamentoLocal", r.I("orcamentoLocalID").ToString()),
                ("IdClienteEntrega", r.I("entregaLocalIdCliente").ToString()), ("IdClientePontuacao", r.I("idClientePontuacao").ToString()) })
                if (v != "" && v != "0") c[k] = v;
            return id.ToString();
        });
        On("cupom", "cancelaCupomRetaguarda", r => Cancela(Cupom(r.I("idEmpresa"), int.TryParse(r.S("numeroCaixa"), out var cx) ? cx : 0, long.Parse(r.S("idCupom")),
            r.S("tipoCupom"), r.S("dataVendaDiaMesAnoCupom")), r.S("motivo"), r.I("idOperador")));
        On("cupom", "cancelaCupomComMotivo", r => Cupom(r.I("idFilial"), r.I("numeroCaixa"), r.I("numeroCupom"), r.S("tipoCupom")) is { } c
            ? Cancela(c, r.S("motivo"), r.I("idOperadorCX")) : $"Cupom {r.I("numeroCupom")} não encontrado");
        On("cupom", "listaCupomParaReimpressoes", r =>
        {
            string doc = Digitos(r.S("documento")), tipo = r.S("tipoCupom");
            var cupons = L("cupons").Where(c => Num(c, "IdFilial") == r.I("idFilial") && (r.I("numeroCaixa") <= 0 || Num(c, "NumeroCaixa") == r.I("numeroCaixa"))
                && (r.I("numeroCupom") <= 0 || Num(c, "Numero") == r.I("numeroCupom")) && (tipo == "" || Str(c, "TipoCupom") == tipo)
                && (doc == "" || Digitos(Str(c, "Documento")) == doc) && (r.I("idCliente") <= 0 || Num(c, "IdCliente") == r.I("idCliente"))
                && NoPeriodo(Str(c, "Data"), r.S("dataDe"), r.S("dataAte")) && Str(c, "Status") != "CANCELADO").ToList();
            return XList("ListaDeCupons", "CupomReimpressaoCaixa", cupons.Select(Reimpressao), null, new()
                { ["FinalizadorasCupom"] = "finalizadorasFrenteCaixa", ["ItensCupom"] = "cupomFiscalItens", ["CarneCrediarioFidelidade"] = "carneCrediarioFidelidade", ["ParcelasDetalhadas"] = "parcelasCarneFidelidade" });
        });
        On("cupom", "listaItensCupom", r => Cupom(r.I("idFilial"), r.I("numeroCaixa"), r.I("numeroCupom"), r.S("tipo")) is { } c && Str(c, "Status") != "CANCELADO"
            ? XList("cupomFiscalItensPDV", "cupomFiscalItensPDV", Arr(c, "Itens").Where(i => Str(i, "Status") != "CANCELADO").Select(i => Obj(("IdProduto", Num(i, "IdProduto")),
                ("Preco", BrNum(Num(i, "Preco"))), ("QTD", Num(i, "Qtd")), ("CodigoBarras", Str(i, "CodigoBarras")), ("IdVendedor", Num(c, "IdVendedor")))))
            : $"ERRO-Ticket {r.I("numeroCupom")} não encontrado no caixa {r.I("numeroCaixa")}");
        On("cupom", "imprimeReciboContasReceber", r =>
        {
            var c = Conta(r.I("idContaReceber"), r.I("numeroParcela"));
            if (c == null) return "Conta não encontrada";
            if (Num(c, "ValorPago") <= 0) return "Esta conta ainda não tem pagamento";
            return string.Join("#", "OK", "RECIBO DE PAGAMENTO", $"CONTA {Num(c, "IdContaReceber")}" + (Num(c, "NumeroParcela") > 0 ? $" PARCELA {Num(c, "NumeroParcela")}/{Num(c, "QtdParcelamento")}" : ""),
                $"CLIENTE: {Num(c, "IdPessoa")} {Str(c, "NomeCliente")}", $"VENCIMENTO: {Str(c, "DataVencimento")}", $"VALOR: {BrNum(ValorConta(c))}",
                $"JUROS: {BrNum(Num(c, "Juros"))} MULTA: {BrNum(Num(c, "Multa"))}", $"PAGO: {BrNum(Num(c, "ValorPago"))}",
                Str(c, "ContaPaga") == "True" ? $"QUITADA EM {Str(c, "DataPagamento")}" : $"SALDO: {BrNum(ValorConta(c) - Num(c, "TotalPagoNoParcial"))}");
        });
        Func<R, object> parcela = r =>
        {
            var p = LerXml(r.S("strObjetoParcelamento"), "contaReceberParcelamento").First();
            var cx = r.I("numeroCaixa");
            var cupom = Cupom((int)Num(p, "IdFilial"), cx, (long)Num(p, "NumeroCupom"), Str(p, "TipoCupom"));
            var idCli = cupom == null ? 0 : (int)Num(cupom, "IdCliente");
            var mesma = L("contasReceber").FirstOrDefault(c => Num(c, "NumeroCupom") == Num(p, "NumeroCupom") && Str(c, "TipoCupom") == Str(p, "TipoCupom") && Num(c, "NumeroCaixa") == cx);
            if (mesma != null && L("contasReceber").Any(c => Num(c, "IdContaReceber") == Num(mesma, "IdContaReceber") && Num(c, "NumeroParcela") == Num(p, "NumeroParcela")))
                return $"ERRO - parcela {Num(p, "NumeroParcela")} já registrada";
            var idConta = mesma != null ? (int)Num(mesma, "IdContaReceber") : NovoId("contasReceber", "IdContaReceber");
            var idParcela = NovoId("contasReceber", "IdParcelamentoConta");
            L("contasReceber").Add(Obj(("IdOrganizacao", r.I("idOrganizacao")), ("IdContaReceber", idConta), ("IdParcelamentoConta", idParcela), ("ValorTotal", 0),
                ("DataLancamento", DateTime.Now.ToString("dd/MM/yyyy")), ("ContaPaga", Str(p, "ParcelaPaga") is "True" or "S" ? "True" : "False"), ("DataPagamento", Str(p, "DataPagamento")),
                ("DataVencimento", Str(p, "DataVencimento")), ("NumeroParcela", Num(p, "NumeroParcela")), ("QtdParcelamento", 0), ("ValorParcela", Num(p, "ValorParcela")),
                ("IdPessoa", idCli), ("NomeCliente", NomeDe("clientes", "idCliente", idCli, "nomeCliente")), ("SaldoReceber", 0), ("ValorPago", 0), ("TotalPagoNoParcial", 0),
                ("IdOs", 0), ("Multa", 0), ("Juros", 0), ("IdFilial", Num(p, "IdFilial")), ("NumeroCupom", Num(p, "NumeroCupom")), ("TipoCupom", Str(p, "TipoCupom")), ("NumeroCaixa", cx)));
            var todas = L("contasReceber").Where(c => Num(c, "IdContaReceber") == idConta).ToList();
            foreach (var c in todas) { c["QtdParcelamento"] = todas.Count; c["ValorTotal"] = todas.Sum(x => Num(x, "ValorParcela")); }
            return idParcela.ToString();
        };
        On("cupom", "insereParcelasPagamentoFidelidade", parcela);
        On("cupom", "insereParcelasPagamentoFidelidadeV2", parcela);
        On("cupom", "downloadUltimoConfigCaixa", r => (L("configsCaixa").LastOrDefault(x => Str(x, "Mac") == r.S("macAdress"))
            ?? L("configsCaixa").LastOrDefault(x => Str(x, "Mac") == "*")) is { } x ? Str(x, "Xml") : "");
        On("cupom", "comprovanteTrocas", r => L("trocas").FirstOrDefault(t => Num(t, "IdTroca") == r.I("idTrocas")) is { } t
            ? string.Join("#", new[] { "OK", "COMPROVANTE DE TROCA", $"TROCA N.º {Num(t, "IdTroca")} - {Str(t, "Data")}", $"CUPOM {Num(t, "NumeroCupom")} {Str(t, "TipoCupom")} CAIXA {Num(t, "NumeroCx")}",
                $"MOTIVO: {Str(t, "Motivo")}", "DEVOLVIDOS:" }.Concat(Arr(t, "ItensTrocados").Select(Linha)).Append("SUBSTITUTOS:").Concat(Arr(t, "ItensSubstitutos").Select(Linha))
                .Append($"SALDO: {BrNum(Num(t, "Saldo"))}"))
            : $"Troca {r.I("idTrocas")} não encontrada");

        // ---- cfe (SAT) ----
        On("cfe", "incluiCupons", r =>
        {
            // Answers the till's IdRegistroLocal of the coupon (the till deletes that row; 0 for a resend by hand).
            var id = -1;
            foreach (var c in LerXml(r.S("strCupons"), "CFeSatFiscal").Where(c => c.Count > 0))
            {
                id = (int)Num(c, "IdRegistroLocal");
                if (Str(c, "Chave") != "" && L("cfes").Any(x => Str(x, "Chave") == Str(c, "Chave"))) continue;
                c["IdCFe"] = NovoId("cfes", "IdCFe"); c["IdFilial"] = r.I("idFilial"); c["IdOs"] = r.I("idOs"); c["IdPedidoERP"] = r.I("idPedidoERP");
                L("cfes").Add(c);
                foreach (var os in L("ordensServico").Where(o => Num(o, "IdOs") == r.I("idOs") && r.I("idOs") > 0)) os["QtdCFesEmitidos"] = Num(os, "QtdCFesEmitidos") + 1;
                foreach (var pe in L("pedidosERP").Where(o => Num(o, "IdPedido") == r.I("idPedidoERP") && r.I("idPedidoERP") > 0)) pe["QtdCFEsEmitidos"] = Num(pe, "QtdCFEsEmitidos") + 1;
            }
            return id >= 0 ? id.ToString() : "ERRO - nenhum cupom SAT no envio";
        });
        On("cfe", "cancelaCupomWS", r =>
        {
            var c = L("cfes").FirstOrDefault(x => Str(x, "Chave") == r.S("chave") && r.S("chave") != "");
            if (c == null) L("cfes").Add(c = Obj(("IdCFe", NovoId("cfes", "IdCFe")), ("IdFilial", r.I("idFilial")), ("IdCupom", r.S("idCupom")), ("Chave", r.S("chave")), ("NumeroCaixa", r.S("numeroCaixa"))));
            else if (Str(c, "CancelamentoStatus") != "") return "CFe já cancelado";
            c["CancelamentoStatus"] = r.S("statusSefaz"); c["CancelamentoDecriptografado"] = r.S("cancelamentoDecriptografado");
            c["CancelamentoAssinaturaQRCode"] = r.S("assinaturaQRCode"); c["StatusFinalCupom"] = "CANCELADO";
            return "1";
        });
        On("cfe", "listaCFeSatFiscal", r => XList("CFeSatFiscal", "CFeSatFiscal", L("cfes").Where(c => Filial(c, r) && NoPeriodo(Str(c, "DataCupom"), r.S("dataDe"), r.S("dataAte")))
            .Select(c => Copia(c, "IdCFe", "IdPedidoERP"))));

        // ---- orçamento ----
        On("orcamento", "InsereOrcamentoFrenteCaixa", r =>
        {
            JsonObject o;
            try { o = Parse(r.S("orcamentoJson")).AsObject(); } catch (Exception ex) { return "ERRO - orçamento inválido: " + ex.Message; }
            L("orcamentos").RemoveAll(x => Str(x, "IdIntegracao") == r.S("idIntegracao") && r.S("idIntegracao") != "");
            L("orcamentos").Add(Obj(("IdIntegracao", r.S("idIntegracao")), ("IdOrcamentoLocal", r.I("idOrcamentoLocal")), ("IdFilial", r.I("idFilial")), ("NumeroCaixa", r.I("numeroCaixa")), ("Orcamento", o)));
            return "OK";
        });

        // ---- operadores: cadastros, aberturas/fechamentos, sangrias ----
        On("operadores", "listaOperadores", r => XList("operadoresIntegracaoFrentedeCaixa", "operadoresIntegracaoFrentedeCaixa",
            L("operadores").Where(o => Filial(o, r)).Select(o => Copia(o, "IdFilial"))));
        On("operadores", "listaVendedores", r => XList("vendedoresIntegracaoFrentedeCaixa", "vendedoresIntegracaoFrentedeCaixa",
            L("vendedores").Where(o => Filial(o, r)).Select(o => Copia(o, "IdFilial"))));
        On("operadores", "integraAberturaFechamentoOperador", r =>
        {
            var ab = LerXml(r.S("strAB"), "aberturaFechamentoOperador").First();
            // The till's own id of the opening (its sangrias name it too) keys the closing with till and branch.
            ab["IdUnicoAberturaLoca"] = Num(ab, "IdAberturaFechamento");
            foreach (var k in new[] { "Suprimento", "GTInicial", "GTFinal", "CancelamentoInicial", "CancelamentoFinal", "VendaBrutaDiariaAbertura", "VendaBrutaDiariaFechamento" })
                ab[k] = Num(ab, k) + 0.00m; // numbers with cents (a float column of the closings grid), as the screen formats them
            if (Num(ab, "IdOperador") <= 0 || Data(Str(ab, "DataHoraAbertura")) == null) return 0;
            var ja = L("aberturas").FirstOrDefault(x => Num(x, "IdFilial") == r.I("idFilial") && Num(x, "NumeroCaixa") == Num(ab, "NumeroCaixa") && Num(x, "IdUnicoAberturaLoca") == Num(ab, "IdUnicoAberturaLoca"));
            var id = ja == null ? NovoId("aberturas", "IdAberturaFechamento") : (int)Num(ja, "IdAberturaFechamento");
            L("aberturas").Remove(ja);
            ab["IdAberturaFechamento"] = id; ab["IdFilial"] = r.I("idFilial");
            L("aberturas").Add(ab);
            return id;
        });
        On("operadores", "insereSangria", r =>
        {
            if (r.D("valorSangria") <= 0) return 0;
            var id = NovoId("sangrias", "IdSangria");
            L("sangrias").Add(Obj(("IdSangria", id), ("IdSangriaLocal", r.I("idSangriaLocal")), ("IdAberturaLocal", r.I("idAberturaFechamento")), ("IdOperador", r.I("idOperador")),
                ("ValorSangira", r.D("valorSangria")), ("Observacoes", r.S("Obs")), ("Data", r.S("dataSangria")), ("IdFilial", r.I("idFilial")), ("NumeroCaixa", r.I("numeroCaixa"))));
            return id;
        });
        On("operadores", "listaAberturasFechamentos", r => Json(L("aberturas").Where(a => Filial(a, r) && NoPeriodo(Str(a, "DataHoraAbertura"), r.S("dataDe"), r.S("dataAte")))));
        On("operadores", "listaInfoDaAberturaFechamento", r =>
        {
            var a = L("aberturas").FirstOrDefault(x => Num(x, "IdAberturaFechamento") == r.I("idAberturaFechamento"));
            if (a == null) return "[]";
            var de = Data(Str(a, "DataHoraAbertura")) ?? DateTime.MinValue;
            var ate = Data(Str(a, "DataHoraFechamento")) is { } f && f > de ? f : DateTime.MaxValue;
            bool Meu(JsonObject o, string data) => Num(o, "IdOperador") == Num(a, "IdOperador") && Num(o, "NumeroCaixa") == Num(a, "NumeroCaixa")
                && Data(Str(o, data)) is { } d && d >= de && d <= ate;
            var pags = L("cupons").Where(c => Num(c, "IdFilial") == Num(a, "IdFilial") && Num(c, "NumeroCaixa") == Num(a, "NumeroCaixa") && Str(c, "Status") != "CANCELADO")
                .SelectMany(c => Arr(c, "Pagamentos").Select(p => Obj(("IdOperador", Num(p, "IdOperador")), ("NumeroCaixa", Num(c, "NumeroCaixa")), ("Data", Str(p, "Data")),
                    ("Nome", Str(p, "FormaPagamento")), ("Valor", Num(p, "Valor"))))).Where(p => Meu(p, "Data")).ToList();
            var receb = L("recebimentos").Where(p => Meu(p, "Data")).ToList();
            JsonArray Soma(IEnumerable<(string n, decimal v)> l) => new(l.GroupBy(x => x.n).Select(g => (JsonNode)Obj(("Nome", g.Key), ("Valor", g.Sum(x => x.v)))).ToArray());
            var info = Copia(a);
            info["DadosParaFechamentoFinalizadoras"] = Soma(pags.Select(p => (Str(p, "Nome"), Num(p, "Valor"))).Concat(receb.Select(p => (Str(p, "FormaPagamento"), Num(p, "ValorPago")))));
            info["DadosParaFechamentoVendaRealizadaPorFormaDePagamento"] = Soma(pags.Select(p => (Str(p, "Nome"), Num(p, "Valor"))));
            info["DadosParaFechamentoNoCaixaSangrias"] = new JsonArray(L("sangrias").Where(s => Num(s, "IdAberturaLocal") == Num(a, "IdUnicoAberturaLoca")
                && Num(s, "NumeroCaixa") == Num(a, "NumeroCaixa") && Num(s, "IdFilial") == Num(a, "IdFilial")).Select(s => (JsonNode)Copia(s)).ToArray());
            info["DadosParaFechamentoNoCaixaContasReceber"] = new JsonArray(receb.Select(p => (JsonNode)Obj(("Descricao", $"Conta {Num(p, "IdContaReceber")}" +
                (Num(p, "NumeroParcela") > 0 ? $" parcela {Num(p, "NumeroParcela")}" : "") + " - " + Str(p, "FormaPagamento")), ("NomeCliente", Str(p, "NomeCliente")), ("ValorPago", Num(p, "ValorPago")))).ToArray());
            return Json(new JsonArray(info));
        });

        // ---- trocas ----
        On("trocas", "insereTrocasFcx", r =>
        {
            JsonArray Itens(string k) => r.S(k) == "" ? new JsonArray() : Parse(r.S(k)).AsArray();
            var c = Cupom(r.I("idFilial"), r.I("numeroCx"), r.I("numeroCupom"), r.S("tipoCupom"));
            if (c == null) return $"ERRO - cupom {r.I("numeroCupom")} não encontrado";
            var trocados = Itens("itensTrocados");
            if (trocados.Count == 0) return "ERRO - informe os itens trocados";
            decimal Total(JsonArray a) => a.OfType<JsonObject>().Sum(i => Num(i, "Qtd") * Num(i, "Preco"));
            var id = NovoId("trocas", "IdTroca");
            L("trocas").Add(Obj(("IdTroca", id), ("IdFilial", r.I("idFilial")), ("IdOperador", r.I("idOperadorCx")), ("NumeroCx", r.I("numeroCx")), ("NumeroCupom", r.I("numeroCupom")),
                ("TipoCupom", r.S("tipoCupom")), ("DataVenda", r.S("dataVenda")), ("Data", Agora()), ("Motivo", r.S("motivo")), ("IdCliente", r.I("idCliente")),
                ("IdFormaPagamentoSaldo", r.I("idFormaPagamentoSaldo")), ("ItensTrocados", trocados), ("ItensSubstitutos", Itens("itensSubstitutos")),
                ("Saldo", Total(trocados) - Total(Itens("itensSubstitutos"))), ("Status", "ATIVA")));
            return id.ToString();
        });
        On("trocas", "listaTrocas", r => Json(L("trocas").Where(t => Filial(t, r) && Str(t, "Status") == "ATIVA" && NoPeriodo(Str(t, "Data"), r.S("dataDe"), r.S("dataAte")))));
        On("trocas", "excluiTrocas", r =>
        {
            var t = L("trocas").FirstOrDefault(x => Num(x, "IdTroca") == r.I("idTroca") && Str(x, "Status") == "ATIVA");
            if (t == null) return $"Troca {r.I("idTroca")} não encontrada";
            t["Status"] = "EXCLUIDA"; t["IdOperadorExclusao"] = r.I("idOperador");
            return "1";
        });
    }

    static string Linha(JsonObject i) => $"{Num(i, "IdProduto") + Num(i, "IdSku")} {Str(i, "NomeProduto")} {Num(i, "Qtd"):0.###} x {BrNum(Num(i, "Preco"))}";

    // One coupon as the till's tickets screen reads it (CupomReimpressaoCaixa, fields in the proxy's order).
    static JsonObject Reimpressao(JsonObject c)
    {
        var pags = Arr(c, "Pagamentos").ToList();
        var itens = Arr(c, "Itens").Where(i => Str(i, "Status") != "CANCELADO").ToList();
        int idOp = (int)Num(c, "IdOperador"), idCli = (int)Num(c, "IdClientePontuacao");
        string data = Str(c, "Data"), caixa = Num(c, "NumeroCaixa").ToString(), vendedor = NomeDe("vendedores", "IdVendedor", Num(c, "IdVendedor"), "NomeVendedor");
        var total = Num(c, "TotalCupom") > 0 ? Num(c, "TotalCupom") : itens.Sum(i => Num(i, "Qtd") * Num(i, "Preco"));
        var carnes = L("contasReceber").Where(x => Num(x, "NumeroCupom") == Num(c, "Numero") && Str(x, "TipoCupom") == Str(c, "TipoCupom") && Num(x, "NumeroCaixa") == Num(c, "NumeroCaixa")).ToList();
        return Obj(("NumeroCupom", Num(c, "Numero").ToString()), ("Valor", total), ("Data", data), ("Operador", NomeDe("operadores", "IdOperador", idOp, "NomeOperador")),
            ("Documento", Str(c, "Documento")), ("QtdCfeEmitidos", L("cfes").Count(x => Num(x, "IdCupom") == Num(c, "Numero") && Num(x, "NumeroCaixa") == Num(c, "NumeroCaixa"))),
            ("NomeVendedor", vendedor),
            ("FinalizadorasCupom", new JsonArray(pags.Select(p => (JsonNode)Obj(("IdPagamento", Num(p, "IdPagamento")), ("Cupom", Num(c, "Numero").ToString()),
                ("FormaPagamento", Str(p, "FormaPagamento")), ("ValorPago", BrNum(Num(p, "Valor"))), ("DataPagamento", Str(p, "Data")), ("IdCliente", Num(p, "IdCliente")),
                ("IdOperador", Num(p, "IdOperador")), ("TotalCupom", total), ("IdPdv", Num(p, "IdPdv")), ("NumeroCaixa", caixa), ("CodigoBandeira", Num(p, "CodigoBandeira")),
                ("AutorizacaoCartao", Str(p, "Autorizacao")), ("TipoCupom", Str(c, "TipoCupom")), ("IdVendedor", Num(p, "IdVendedor")), ("NomeVendedor", vendedor),
                ("Desconto", Num(p, "Desconto")), ("QtdParcelas", Num(p, "QtdParcelas")), ("Troco", Num(p, "Troco")), ("SequenciaPagamento", Num(p, "Sequencia")))).ToArray())),
            ("ItensCupom", new JsonArray(itens.Select(i => (JsonNode)Obj(("IdProduto", Num(i, "IdProduto")), ("CupomFiscal", Num(c, "Numero").ToString()),
                ("CodigoBarras", Str(i, "CodigoBarras")), ("Qtd", Num(i, "Qtd")), ("Preco", BrNum(Num(i, "Preco"))), ("TipoAliquotaImposto", Str(i, "TipoAliquota")),
                ("Desconto", BrNum(0)), ("NumeroCaixa", caixa), ("StatusItem", Str(i, "Status")), ("Sequencia", Num(i, "Sequencia").ToString()),
                ("NomeProduto", Str(i, "NomeProduto")), ("SiglaUnidadeVenda", Str(i, "Unidade")), ("NCM", Str(i, "NCM")))).ToArray())),
            ("CarneCrediarioFidelidade", new JsonArray(carnes.GroupBy(x => Num(x, "IdContaReceber")).Select(g => (JsonNode)Obj(("IdCupom", Num(c, "Numero")),
                ("NomeCliente", Str(g.First(), "NomeCliente")), ("IdCliente", Num(g.First(), "IdPessoa")), ("DataCompra", data),
                ("ParcelasDetalhadas", new JsonArray(g.Select(x => (JsonNode)Obj(("IdParcelaLocal", Num(x, "IdParcelamentoConta")), ("IdCupom", Num(c, "Numero")),
                    ("NumeroParcela", Num(x, "NumeroParcela")), ("ValorParcela", Num(x, "ValorParcela")), ("Vencimento", Str(x, "DataVencimento")), ("TipoCupom", Str(c, "TipoCupom")))).ToArray())))).ToArray())),
            ("Troco", Num(c, "Troco")), ("IdOperador", idOp), ("NomeClienteFidelidade", NomeDe("clientes", "idCliente", idCli, "nomeCliente")),
            ("CodigoClienteFidelidade", idCli.ToString()), ("Desconto", Num(c, "Desconto")), ("NumeroCaixa", (int)Num(c, "NumeroCaixa")),
            ("IdFilial", Num(c, "IdFilial").ToString()), ("TipoCupom", Str(c, "TipoCupom")), ("IdOrcamentoLocal", Num(c, "IdOrcamentoLocal")),
            ("DadosClienteEntregaIdClienteLocal", Num(c, "IdClienteEntrega")), ("DadosOrcamentoLocal", Str(c, "DadosOrcamentoLocal")),
            ("DadosClienteEntrega", Str(c, "DadosClienteEntrega")), ("DadosClientePontuacao", Str(c, "DocClientePontuacao")));
    }
}
