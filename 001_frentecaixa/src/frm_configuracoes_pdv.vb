' Configuration form for the point-of-sale terminal. The constructor loads the state (UF) list
' from the database, adding an "UF" placeholder with id 0. Load fills the printer lists with the
' installed printers and the other drop-downs with fixed option values. It adds the F3 shortcut
' option only when the main form's fiscal printer is a SAT model, then calls bindConfiguracoesPDV
' and carregaLogos. Choosing a state reloads the city list, which always starts with a placeholder
' whose id is 0.
Option Compare Text

Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Security.AccessControl

Partial Public Class frm_configuracoes_pdv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' listaUF runs here, in the constructor, so the state list is filled before Load.
    ''' </summary>
    Public Sub New()

        ' Esta chamada é exigida pelo designer.
        InitializeComponent()

        ' Add quaisquer inicializações após a chamada InitializeComponent().
        listaUF()
    End Sub

    Private Sub frm_configuracoes_pdv_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Only the receipt and slip printer lists get a blank first entry, so these two can be set
        ' to no printer. The quote printer list gets none.
        dropImpressoraCupom.Items.Add("")
        dropImpressoraRecibos.Items.Add("")

        For Each impressora In PrinterSettings.InstalledPrinters
            dropImpressoraCupom.Items.Add(impressora)
            dropImpressoraRecibos.Items.Add(impressora)
            dropImpressoraOrcamentos.Items.Add(impressora)
        Next

        dropImpressoraFiscal.Items.Add("TICKET")
        dropImpressoraFiscal.Items.Add("SAT-BEMATECH")
        dropImpressoraFiscal.Items.Add("SAT-ELGIN")
        dropImpressoraFiscal.Items.Add("SAT-DIMEP")
        dropImpressoraFiscal.Items.Add("SAT-KRYPTUS")
        dropImpressoraFiscal.Items.Add("SAT-TANCA")
        dropImpressoraFiscal.Items.Add("SAT-CONTROLID")
        dropImpressoraFiscal.Items.Add("SAT-SWEDA")
        dropImpressoraFiscal.Items.Add("SAT-NITERE")
        dropImpressoraFiscal.Items.Add("SAT-EPSON")
        dropImpressoraFiscal.Items.Add("SAT-URANO")
        dropImpressoraFiscal.Items.Add("SAT-GERTEC")
        dropImpressoraFiscal.Items.Add("NFCE")

        dropPerguntaImprimeCupom.Items.Add("SIM")
        dropPerguntaImprimeCupom.Items.Add("NAO")

        dropAtivaRegistroDireto.Items.Add("NAO")
        dropAtivaRegistroDireto.Items.Add("SIM_COM_PAUSA_POR_ITEM_QTD_E_PRECO")
        dropAtivaRegistroDireto.Items.Add("SIM_COM_PAUSA_POR_ITEM_APENAS_QTD")

        dropSolicitaCPF.Items.Add("SIM")
        dropSolicitaCPF.Items.Add("NAO")

        dropImprimeCarneFidelidade.Items.Add("SIM")
        dropImprimeCarneFidelidade.Items.Add("NAO")

        dropImprimeCupomCompletoFidelidade.Items.Add("SIM")
        dropImprimeCupomCompletoFidelidade.Items.Add("NAO")

        dropAtivaComandaPreVenda.Items.Add("SIM")
        dropAtivaComandaPreVenda.Items.Add("NAO")

        dropOptanteSimplesNcional.Items.Add("SIM")
        dropOptanteSimplesNcional.Items.Add("NAO")

        dropAtivaPISCOFINSSimplesNacional.Items.Add("SIM")
        dropAtivaPISCOFINSSimplesNacional.Items.Add("NAO")

        dropFormularioClienteEntrega.Items.Add("SIM")
        dropFormularioClienteEntrega.Items.Add("NAO")

        dropDesativaInfoCreditoDebito.Items.Add("SIM")
        dropDesativaInfoCreditoDebito.Items.Add("NAO")

        dropAtivaVendedor.Items.Add("SIM")
        dropAtivaVendedor.Items.Add("NAO")

        dropBancoLocalOuRede.Items.Add("NÃO DEFINIDO")
        dropBancoLocalOuRede.Items.Add("REDE")
        dropBancoLocalOuRede.Items.Add("LOCAL")

        dropAtivaOrcamento.Items.Add("SIM")
        dropAtivaOrcamento.Items.Add("NAO")

        dropAtivaSempreEmitirNFCe.Items.Add("SIM")
        dropAtivaSempreEmitirNFCe.Items.Add("NAO")

        dropAtivaFichaRetirada.Items.Add("SIM")
        dropAtivaFichaRetirada.Items.Add("NAO")

        dropIntegraEstoque.Items.Add("SIM")
        dropIntegraEstoque.Items.Add("NAO")

        dropAtivaPontuacaoCliente.Items.Add("SIM")
        dropAtivaPontuacaoCliente.Items.Add("NAO")

        dropAtivaSenhaParaExclusaoVenda.Items.Add("SIM")
        dropAtivaSenhaParaExclusaoVenda.Items.Add("NAO")

        dropImprimeEncomendasLocal.Items.Add("SIM")
        dropImprimeEncomendasLocal.Items.Add("NAO")


        dropObrigaClienteQdoGeraSaldo.Items.Add("SIM")
        dropObrigaClienteQdoGeraSaldo.Items.Add("NAO")

        dropFixarF3F8Abertura.Items.Add("PADRAO")
        ' A form named "principal" must be open. If it is not, frmPrincipal is Nothing and the
        ' next line throws.
        Dim frmPrincipal = CType(Application.OpenForms("principal"), principal)

        ' String.IndexOf is case-sensitive and ignores Option Compare Text. For example,
        ' "SAT-ELGIN" gives 0, so F3 is offered. "NFCE" gives -1, so the list holds only PADRAO
        ' and F8.
        If frmPrincipal.configPDV.NomeImpressoraFiscal.IndexOf("SAT-") >= 0 Then
            dropFixarF3F8Abertura.Items.Add("F3")
        End If

        dropFixarF3F8Abertura.Items.Add("F8")

        ' Called only after every drop-down above has been filled.
        bindConfiguracoesPDV()


        carregaLogos()
    End Sub

    ''' <summary>
    ''' Closes the form and the handle to the current process. Environment.Exit(0) then ends the
    ''' whole application with exit code 0.
    ''' </summary>
    Private Sub FECHAR()
        Me.Close()
        Process.GetCurrentProcess.Close()
        Environment.Exit(0)
    End Sub

    Private Sub listaUF()
        Dim bd = New BancoDeDados
        Dim ufs = bd.listaUF
        ' The placeholder goes after the database rows. Setting SelectedValue to 0 below selects
        ' it, provided no database row also uses id 0.
        Dim novaUF = New UF
        novaUF.UF = "UF"
        novaUF.IdUf = 0
        ufs.Add(novaUF)
        dropUFPadraoCadastroCliente.DisplayMember = "UF"
        dropUFPadraoCadastroCliente.ValueMember = "IdUf"
        dropUFPadraoCadastroCliente.DataSource = ufs
        dropUFPadraoCadastroCliente.SelectedValue = 0
    End Sub


    ''' <summary>
    ''' Rebuilds the city list for the chosen state. The "Cidade não informada" placeholder goes
    ''' first, so SelectedIndex 0 is valid even when the database returns no cities.
    ''' </summary>
    Private Sub listaCidades()
        Dim cidade = New cidadesIBGE
        cidade.Cidade = "Cidade não informada"
        cidade.IdCidade = 0
        Dim lista = New List(Of cidadesIBGE)
        lista.Add(cidade)
        ' SelectedItem is an Object, so reading .UF is late-bound at run time.
        If Not dropUFPadraoCadastroCliente.SelectedItem Is Nothing Then
            ' Under Option Compare Text these comparisons ignore case, so "uf" is also treated as
            ' the placeholder. The placeholder and an empty UF skip the database query.
            If dropUFPadraoCadastroCliente.SelectedItem.UF <> "UF" And dropUFPadraoCadastroCliente.SelectedItem.UF <> "" Then
                lista.AddRange(New BancoDeDados().listaCidades(dropUFPadraoCadastroCliente.SelectedItem.UF, ""))

                ' The placeholder is already in the list, so Count is at least 1 here.
                If lista.Count > 0 Then
                    dropCidadePadraoCadastroCliente.DisplayMember = "Cidade"
                    dropCidadePadraoCadastroCliente.ValueMember = "IdCidade"
                    dropCidadePadraoCadastroCliente.DataSource = lista
                Else
                    dropCidadePadraoCadastroCliente.DisplayMember = "Cidade"
                    dropCidadePadraoCadastroCliente.ValueMember = "IdCidade"
                    dropCidadePadraoCadastroCliente.DataSource = lista

                End If
            Else
                dropCidadePadraoCadastroCliente.DisplayMember = "Cidade"
                dropCidadePadraoCadastroCliente.ValueMember = "IdCidade"
                dropCidadePadraoCadastroCliente.DataSource = lista
            End If
        Else
            dropCidadePadraoCadastroCliente.DisplayMember = "Cidade"
            dropCidadePadraoCadastroCliente.ValueMember = "IdCidade"
            dropCidadePadraoCadastroCliente.DataSource = lista
        End If

        dropCidadePadraoCadastroCliente.SelectedIndex = 0


    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only when the user changes the state, not when listaUF sets
    ''' SelectedValue. The city list therefore stays empty until the user picks a state.
    ''' </summary>
    Private Sub dropUFPadraoCadastroCliente_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles dropUFPadraoCadastroCliente.SelectionChangeCommitted
        listaCidades()
    End Sub

End Class
