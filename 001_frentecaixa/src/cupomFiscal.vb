''' <summary>
''' Holds one line item as plain properties, each a private field with a pass-through getter and
''' setter and no validation. Besides the item's code, description, quantity, value, discount and
''' total, it carries context such as IdOperador, NumeroCaixa, NumeroECF, TipoCupom and CnpjCpf.
''' Most numeric values are strings, so callers parse and format them. Only UnidadeQTD,
''' QtdMinimaAtacado and PrecoAtacado are Double, and DataCadastroItem is a Date. The copy
''' constructor duplicates all thirty-one fields, so a clone can be edited without touching the
''' source.
''' </summary>
Public Class cupomFiscal
    Private _itemSequencia As Integer
    Private _ItemCodigoEAN As String
    Private _itemDescricao As String
    Private _itemAliquota As String
    Private _ItemUnidadeVenda As String
    ''' <summary>
    ''' The quantity is kept as text and never converted here, so its decimal separator and
    ''' precision depend on what the caller writes.
    ''' </summary>
    Private _itemQtd As String
    Private _itemValor As String
    Private _itemTipoDesconto As String
    Private _itemValorDesconto As String
    ''' <summary>
    ''' Exposed through the CnpjCpf property, so the field and property names differ.
    ''' </summary>
    Private _cnpjOUcpf As String
    Private _idCupomFiscalImpressora As String
    Private _statusItem As String
    Private _codigoProdutoRetaguarda As String
    ''' <summary>
    ''' Set directly by callers and not derived from ItemQtd, ItemValor or the discount fields. It
    ''' can therefore disagree with them if one of them is changed alone.
    ''' </summary>
    Private _totalItem As String
    Private _AliquotaFederal As String
    Private _AliquotaEstadual As String
    Private _numeroECF As Integer
    Private _idOperador As Integer
    Private _numeroCaixa As Integer
    Private _tipoCupom As String
    Private _ncm As String
    Private _satFiscal As Integer
    Private _SatFiscalAtualizacaoNumeroCupom As Integer
    Private _NomeCupomTicket As String
    ''' <summary>
    ''' A Date is a value type, so a new instance holds Date's default value rather than Nothing
    ''' until this is set.
    ''' </summary>
    Private _dataCadastroItem As Date
    Private _sequenciaUnidadeQTD As Integer
    ''' <summary>
    ''' UnidadeQTD, QtdMinimaAtacado and PrecoAtacado are the only floating-point fields. Binary
    ''' Double does not hold values like 0.1 exactly, so equality tests on them can fail for amounts
    ''' that print the same.
    ''' </summary>
    Private _unidadeQTD As Double
    Private _idSequenciaFilho As Integer
    Private _QtdMinimaAtacado As Double
    Private _PrecoAtacado As Double
    Private _IdSHA As String
    ''' <summary>
    ''' Leaves strings as Nothing, the Integer and Double fields at zero and DataCadastroItem at its
    ''' default.
    ''' </summary>
    Sub New()

    End Sub
    ''' <summary>
    ''' Copies each of the thirty-one properties from cc into the new instance through their
    ''' setters. The numbers and the Date are value types and strings are immutable, so setting the
    ''' copy's ItemQtd from "1" to "3", for example, leaves cc still showing "1". cc must not be
    ''' Nothing, or the first read throws a NullReferenceException. A field added to the class needs
    ''' a matching line here, or clones will keep its default.
    ''' </summary>
    Sub New(ByVal cc As cupomFiscal)

        ItemCodigoEAN = cc.ItemCodigoEAN
        ItemDescricao = cc.ItemDescricao
        ItemAliquota = cc.ItemAliquota
        ItemUnidadeVenda = cc.ItemUnidadeVenda
        ItemQtd = cc.ItemQtd
        ItemValor = cc.ItemValor
        ItemTipoDesconto = cc.ItemTipoDesconto
        ItemValorDesconto = cc.ItemValorDesconto
        CnpjCpf = cc.CnpjCpf
        ' ItemSquencia is assigned in the middle of the list. The order is irrelevant because each
        ' setter only stores its value.
        ItemSquencia = cc.ItemSquencia
        IdCupomFiscalImpressora = cc.IdCupomFiscalImpressora
        StatusItem = cc.StatusItem
        CodigoProdutoRetaguarda = cc.CodigoProdutoRetaguarda
        TotalItem = cc.TotalItem
        AliquotaFederal = cc.AliquotaFederal
        AliquotaEstadual = cc.AliquotaEstadual
        NumeroECF = cc.NumeroECF
        IdOperador = cc.IdOperador
        NumeroCaixa = cc.NumeroCaixa
        TipoCupom = cc.TipoCupom
        NCM = cc.NCM
        SatFiscal = cc.SatFiscal
        SatFiscalAtualizacaoNumeroCupom = cc.SatFiscalAtualizacaoNumeroCupom
        NomeCupomTicket = cc.NomeCupomTicket
        DataCadastroItem = cc.DataCadastroItem
        SequenciaUnidadeQTD = cc.SequenciaUnidadeQTD
        UnidadeQTD = cc.UnidadeQTD
        IdSequenciaFilho = cc.IdSequenciaFilho
        QtdMinimaAtacado = cc.QtdMinimaAtacado
        PrecoAtacado = cc.PrecoAtacado
        IdSHA = cc.IdSHA
    End Sub
    ''' <summary>
    ''' Backed by _itemSequencia. The property is spelled ItemSquencia, and callers must use that
    ''' spelling.
    ''' </summary>
    Public Property ItemSquencia() As Integer
        Get
            Return Me._itemSequencia
        End Get
        Set(ByVal value As Integer)
            Me._itemSequencia = value
        End Set
    End Property
    Public Property ItemCodigoEAN() As String
        Get
            Return Me._ItemCodigoEAN
        End Get
        Set(ByVal value As String)
            Me._ItemCodigoEAN = value
        End Set
    End Property
    Public Property ItemDescricao() As String
        Get
            Return Me._itemDescricao
        End Get
        Set(ByVal value As String)
            Me._itemDescricao = value
        End Set
    End Property
    Public Property ItemAliquota() As String
        Get
            Return Me._itemAliquota
        End Get
        Set(ByVal value As String)
            Me._itemAliquota = value
        End Set
    End Property
    Public Property ItemUnidadeVenda() As String
        Get
            Return Me._ItemUnidadeVenda
        End Get
        Set(ByVal value As String)
            Me._ItemUnidadeVenda = value
        End Set
    End Property
    Public Property ItemQtd() As String
        Get
            Return Me._itemQtd
        End Get
        Set(ByVal value As String)
            Me._itemQtd = value
        End Set
    End Property
    ''' <summary>
    ''' ItemValor, ItemQtd and ItemValorDesconto are all strings, so any arithmetic on an item must
    ''' first parse them.
    ''' </summary>
    Public Property ItemValor() As String
        Get
            Return Me._itemValor
        End Get
        Set(ByVal value As String)
            Me._itemValor = value
        End Set
    End Property
    ''' <summary>
    ''' ItemTipoDesconto is only stored. How ItemValorDesconto is applied is decided outside this
    ''' class.
    ''' </summary>
    Public Property ItemTipoDesconto() As String
        Get
            Return Me._itemTipoDesconto
        End Get
        Set(ByVal value As String)
            Me._itemTipoDesconto = value
        End Set
    End Property
    Public Property ItemValorDesconto() As String
        Get
            Return Me._itemValorDesconto
        End Get
        Set(ByVal value As String)
            Me._itemValorDesconto = value
        End Set
    End Property
    Public Property CnpjCpf() As String
        Get
            Return Me._cnpjOUcpf
        End Get
        Set(ByVal value As String)
            Me._cnpjOUcpf = value
        End Set
    End Property
    Public Property IdCupomFiscalImpressora() As String
        Get
            Return Me._idCupomFiscalImpressora
        End Get
        Set(ByVal value As String)
            Me._idCupomFiscalImpressora = value
        End Set
    End Property
    Public Property StatusItem() As String
        Get
            Return Me._statusItem
        End Get
        Set(ByVal value As String)
            Me._statusItem = value
        End Set
    End Property
    Public Property CodigoProdutoRetaguarda() As String
        Get
            Return Me._codigoProdutoRetaguarda
        End Get
        Set(ByVal value As String)
            Me._codigoProdutoRetaguarda = value
        End Set
    End Property
    Public Property TotalItem() As String
        Get
            Return Me._totalItem
        End Get
        Set(ByVal value As String)
            Me._totalItem = value
        End Set
    End Property
    Public Property AliquotaFederal() As String
        Get
            Return Me._AliquotaFederal
        End Get
        Set(ByVal value As String)
            Me._AliquotaFederal = value
        End Set
    End Property
    Public Property AliquotaEstadual() As String
        Get
            Return Me._AliquotaEstadual
        End Get
        Set(ByVal value As String)
            Me._AliquotaEstadual = value
        End Set
    End Property
    Public Property NumeroECF() As Integer
        Get
            Return Me._numeroECF
        End Get
        Set(ByVal value As Integer)
            Me._numeroECF = value
        End Set
    End Property
    Public Property IdOperador() As Integer
        Get
            Return Me._idOperador
        End Get
        Set(ByVal value As Integer)
            Me._idOperador = value
        End Set
    End Property
    Public Property NumeroCaixa() As Integer
        Get
            Return Me._numeroCaixa
        End Get
        Set(ByVal value As Integer)
            Me._numeroCaixa = value
        End Set
    End Property
    Public Property TipoCupom() As String
        Get
            Return Me._tipoCupom
        End Get
        Set(ByVal value As String)
            Me._tipoCupom = value
        End Set
    End Property
    Public Property NCM() As String
        Get
            Return Me._ncm
        End Get
        Set(ByVal value As String)
            Me._ncm = value
        End Set
    End Property
    ''' <summary>
    ''' SatFiscal and SatFiscalAtualizacaoNumeroCupom are plain Integers with no range check, and a
    ''' fresh instance holds zero in both.
    ''' </summary>
    Public Property SatFiscal() As Integer
        Get
            Return Me._satFiscal
        End Get
        Set(ByVal value As Integer)
            Me._satFiscal = value
        End Set
    End Property
    Public Property SatFiscalAtualizacaoNumeroCupom() As Integer
        Get
            Return Me._SatFiscalAtualizacaoNumeroCupom
        End Get
        Set(ByVal value As Integer)
            Me._SatFiscalAtualizacaoNumeroCupom = value
        End Set
    End Property
    Public Property NomeCupomTicket() As String
        Get
            Return Me._NomeCupomTicket
        End Get
        Set(ByVal value As String)
            Me._NomeCupomTicket = value
        End Set
    End Property
    Public Property DataCadastroItem() As Date
        Get
            Return Me._dataCadastroItem
        End Get
        Set(ByVal value As Date)
            Me._dataCadastroItem = value
        End Set
    End Property
    ''' <summary>
    ''' Nothing here links SequenciaUnidadeQTD to UnidadeQTD or IdSequenciaFilho; each is set and
    ''' read on its own.
    ''' </summary>
    Public Property SequenciaUnidadeQTD() As Integer
        Get
            Return Me._sequenciaUnidadeQTD
        End Get
        Set(ByVal value As Integer)
            Me._sequenciaUnidadeQTD = value
        End Set
    End Property
    Public Property UnidadeQTD() As Double
        Get
            Return Me._unidadeQTD
        End Get
        Set(ByVal value As Double)
            Me._unidadeQTD = value
        End Set
    End Property
    Public Property IdSequenciaFilho() As Integer
        Get
            Return Me._idSequenciaFilho
        End Get
        Set(ByVal value As Integer)
            Me._idSequenciaFilho = value
        End Set
    End Property
    ''' <summary>
    ''' QtdMinimaAtacado and PrecoAtacado are only stored. This class applies no rule that switches
    ''' an item to PrecoAtacado when ItemQtd reaches the minimum.
    ''' </summary>
    Public Property QtdMinimaAtacado() As Double
        Get
            Return Me._QtdMinimaAtacado
        End Get
        Set(ByVal value As Double)
            Me._QtdMinimaAtacado = value
        End Set
    End Property

    Public Property PrecoAtacado() As Double
        Get
            Return Me._PrecoAtacado
        End Get
        Set(ByVal value As Double)
            Me._PrecoAtacado = value
        End Set
    End Property

    ''' <summary>
    ''' IdSHA is the last field the copy constructor copies, and it is stored as given with no
    ''' format check.
    ''' </summary>
    Public Property IdSHA() As String
        Get
            Return Me._IdSHA
        End Get
        Set(ByVal value As String)
            Me._IdSHA = value
        End Set
    End Property

End Class
