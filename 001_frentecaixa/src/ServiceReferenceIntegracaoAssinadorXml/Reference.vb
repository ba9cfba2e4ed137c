' Declares the wire messages and one data type for a remote service reached through WCF, covering
' two operations named SyncErpAssinadorXmlNfse and SyncErpAssinadorXmlNfce. Each request class is
' a wrapped message contract. WCF writes its public fields as child elements of a single wrapper
' element, in ascending Order, and reads the matching response back as one string. NFCe is a
' separate XmlSerializer type whose property setters store a value and then notify listeners
' through the PropertyChanged event inherited from acessaBanco. The request classes never
' reference NFCe, so a caller moving data between them must map fields itself, because several
' names and types differ.
Option Strict On
Option Explicit On


Namespace ServiceReferenceIntegracaoAssinadorXml
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SyncErpAssinadorXmlNfse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class SyncErpAssinadorXmlNfseRequest
        
        ''' <summary>
        ''' Order fixes each element's position inside the wrapper, 0 to 13 here. IdOrganizacao is a
        ''' plain Integer, so it is always sent, and an unset value goes out as 0 rather than being
        ''' left out.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public IdOrganizacao As Integer
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=1)>  _
        Public idFilial As Integer
        
        ''' <summary>
        ''' Guid is a value type, so a request built with the parameterless constructor sends the
        ''' default Guid unless uuid is assigned.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=2)>  _
        Public uuid As System.Guid
        
        ''' <summary>
        ''' IsNullable:=True asks the XML serializer to write Nothing as an element flagged xsi:nil
        ''' instead of dropping it, so the element stays present even without a value.
        ''' dataAutorizacao, statusCancelamento and numNota follow the same pattern.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public statusAutorizacao As System.Nullable(Of Integer)
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=4),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public dataAutorizacao As System.Nullable(Of Date)
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=5),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public statusCancelamento As System.Nullable(Of Integer)
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=6)>  _
        Public statusFinal As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=7)>  _
        Public serieNfseEmpresa As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=8)>  _
        Public idDps As String
        
        ''' <summary>
        ''' base64Pdf is a String, so a PDF's bytes must be turned into Base64 text before
        ''' assignment, for example with Convert.ToBase64String.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=9)>  _
        Public base64Pdf As String
        
        ''' <summary>
        ''' xmlProc carries XML as a plain string. The serializer escapes its markup as text instead
        ''' of embedding it as child elements.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=10)>  _
        Public xmlProc As String
        
        ''' <summary>
        ''' idNfseErp is a non-nullable Integer, unlike numNota below. It is therefore always sent,
        ''' and 0 is what goes out if it is never assigned.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=11)>  _
        Public idNfseErp As Integer
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=12)>  _
        Public motivoRejeicao As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=13),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public numNota As System.Nullable(Of Integer)
        
        ''' <summary>
        ''' The parameterless constructor lets the WCF runtime create an empty instance when
        ''' deserializing, and lets callers fill fields one by one. Each field then keeps its type
        ''' default: 0 for Integer, the default Guid for uuid, and Nothing for strings and Nullable
        ''' fields.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' This positional constructor takes all 14 body members in wire Order. Arguments of the
        ''' same type sit side by side (IdOrganizacao and idFilial are both Integer, and several
        ''' Strings follow), so swapping two in a call still compiles. Named arguments, such as
        ''' idFilial:=3, keep each value in its slot.
        ''' </summary>
        Public Sub New(ByVal IdOrganizacao As Integer, ByVal idFilial As Integer, ByVal uuid As System.Guid, ByVal statusAutorizacao As System.Nullable(Of Integer), ByVal dataAutorizacao As System.Nullable(Of Date), ByVal statusCancelamento As System.Nullable(Of Integer), ByVal statusFinal As String, ByVal serieNfseEmpresa As String, ByVal idDps As String, ByVal base64Pdf As String, ByVal xmlProc As String, ByVal idNfseErp As Integer, ByVal motivoRejeicao As String, ByVal numNota As System.Nullable(Of Integer))
            MyBase.New
            ' Visual Basic names are case-insensitive, so each parameter hides the field of the
            ' same name. Me. makes each assignment target the field rather than writing the
            ' parameter back to itself.
            Me.IdOrganizacao = IdOrganizacao
            Me.idFilial = idFilial
            Me.uuid = uuid
            Me.statusAutorizacao = statusAutorizacao
            Me.dataAutorizacao = dataAutorizacao
            Me.statusCancelamento = statusCancelamento
            Me.statusFinal = statusFinal
            Me.serieNfseEmpresa = serieNfseEmpresa
            Me.idDps = idDps
            Me.base64Pdf = base64Pdf
            Me.xmlProc = xmlProc
            Me.idNfseErp = idNfseErp
            Me.motivoRejeicao = motivoRejeicao
            Me.numNota = numNota
        End Sub
    End Class
    
    ''' <summary>
    ''' Response contract for the Nfse operation. The reply is read from a wrapper element named
    ''' SyncErpAssinadorXmlNfseResponse in the same namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SyncErpAssinadorXmlNfseResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class SyncErpAssinadorXmlNfseResponse
        
        ''' <summary>
        ''' This is the only body member, so the whole reply is exposed as one String. It stays
        ''' Nothing if the element is absent from the reply.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public SyncErpAssinadorXmlNfseResult As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Assigns the single result. The parameter shares the field's name, so Me. selects the
        ''' field.
        ''' </summary>
        Public Sub New(ByVal SyncErpAssinadorXmlNfseResult As String)
            MyBase.New
            Me.SyncErpAssinadorXmlNfseResult = SyncErpAssinadorXmlNfseResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Message contract for the Nfce operation, wrapped in SyncErpAssinadorXmlNfce with 26 ordered
    ''' body members (Order 0 to 25). Unlike the Nfse request, IdOrganizacao and idFilial are
    ''' Nullable here, so each can be sent as nil instead of being forced to 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SyncErpAssinadorXmlNfce", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class SyncErpAssinadorXmlNfceRequest
        
        ''' <summary>
        ''' IsNullable on a Nullable(Of Integer) keeps the element in the message even when HasValue
        ''' is False, writing it as nil.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public IdOrganizacao As System.Nullable(Of Integer)
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public idFilial As System.Nullable(Of Integer)
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=2)>  _
        Public OrigemVenda As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public NumeroNFCe As System.Nullable(Of Integer)
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=4)>  _
        Public Chave As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=5)>  _
        Public CpfCnpj As String
        
        ''' <summary>
        ''' The element name on the wire comes from the field name, so this spelling has to stay
        ''' exactly as it is. Renaming the field renames the element the service sees.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=6)>  _
        Public ProtocoloAutoorizacao As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=7),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public AutorizacaoData As System.Nullable(Of Date)
        
        ''' <summary>
        ''' DataEmissao is a String here, although AutorizacaoData and NFCe.DataEmissao are Dates.
        ''' The text is sent exactly as given, so its format is whatever the caller produces.
        ''' Copying from NFCe.DataEmissao needs an explicit conversion, which Option Strict On
        ''' enforces.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=8)>  _
        Public DataEmissao As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=9),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public StatusAutorizacao As System.Nullable(Of Integer)
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=10),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public StatusCancelamento As System.Nullable(Of Integer)
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=11),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public Caixa As System.Nullable(Of Integer)
        
        ''' <summary>
        ''' valorNota is Decimal, so amounts keep exact decimal digits. NFCe keeps a Decimal of its
        ''' own under the different name valorTotalNota.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=12),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public valorNota As System.Nullable(Of Decimal)
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=13),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public IdOperador As System.Nullable(Of Integer)
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=14)>  _
        Public nomeOperador As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=15)>  _
        Public email As String
        
        ''' <summary>
        ''' uuid is the only non-nullable value-type field in this request, so it is always written,
        ''' as the default Guid when unassigned.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=16)>  _
        Public uuid As System.Guid
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=17)>  _
        Public xmlProc As String
        
        ''' <summary>
        ''' xmlProcCancelamento and xmlProc are plain strings. Any XML inside them is escaped as
        ''' text by the serializer rather than nested as elements.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=18)>  _
        Public xmlProcCancelamento As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=19)>  _
        Public StatusFinal As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=20)>  _
        Public Base64PDF As String
        
        ''' <summary>
        ''' The five counters from numeroCupom to numeroOS are independent Nullable integers. The
        ''' class itself does not check how many of them carry a value.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=21),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public numeroCupom As System.Nullable(Of Integer)
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=22),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public numeroMesa As System.Nullable(Of Integer)
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=23),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public numeroDelivery As System.Nullable(Of Integer)
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=24),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public numeroPedido As System.Nullable(Of Integer)
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=25),  _
         System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)>  _
        Public numeroOS As System.Nullable(Of Integer)
        
        ''' <summary>
        ''' Parameterless constructor for deserialization and for field-by-field filling. All
        ''' Nullable fields start as Nothing, so they go out as nil unless set.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' This positional constructor covers all 26 members in wire Order. Because of the long
        ''' runs of Nullable(Of Integer) and String parameters, a misplaced argument still compiles.
        ''' Named arguments, such as Caixa:=2, keep each value in its slot.
        ''' </summary>
        Public Sub New(ByVal IdOrganizacao As System.Nullable(Of Integer), ByVal idFilial As System.Nullable(Of Integer), ByVal OrigemVenda As String, ByVal NumeroNFCe As System.Nullable(Of Integer), ByVal Chave As String, ByVal CpfCnpj As String, ByVal ProtocoloAutoorizacao As String, ByVal AutorizacaoData As System.Nullable(Of Date), ByVal DataEmissao As String, ByVal StatusAutorizacao As System.Nullable(Of Integer), ByVal StatusCancelamento As System.Nullable(Of Integer), ByVal Caixa As System.Nullable(Of Integer), ByVal valorNota As System.Nullable(Of Decimal), ByVal IdOperador As System.Nullable(Of Integer), ByVal nomeOperador As String, ByVal email As String, ByVal uuid As System.Guid, ByVal xmlProc As String, ByVal xmlProcCancelamento As String, ByVal StatusFinal As String, ByVal Base64PDF As String, ByVal numeroCupom As System.Nullable(Of Integer), ByVal numeroMesa As System.Nullable(Of Integer), ByVal numeroDelivery As System.Nullable(Of Integer), ByVal numeroPedido As System.Nullable(Of Integer), ByVal numeroOS As System.Nullable(Of Integer))
            MyBase.New
            ' Each line copies one argument into the field of the same name, with Me. selecting
            ' the field. The order of these assignments has no effect on the wire, which follows
            ' the Order values instead.
            Me.IdOrganizacao = IdOrganizacao
            Me.idFilial = idFilial
            Me.OrigemVenda = OrigemVenda
            Me.NumeroNFCe = NumeroNFCe
            Me.Chave = Chave
            Me.CpfCnpj = CpfCnpj
            Me.ProtocoloAutoorizacao = ProtocoloAutoorizacao
            Me.AutorizacaoData = AutorizacaoData
            Me.DataEmissao = DataEmissao
            Me.StatusAutorizacao = StatusAutorizacao
            Me.StatusCancelamento = StatusCancelamento
            Me.Caixa = Caixa
            Me.valorNota = valorNota
            Me.IdOperador = IdOperador
            Me.nomeOperador = nomeOperador
            Me.email = email
            Me.uuid = uuid
            Me.xmlProc = xmlProc
            Me.xmlProcCancelamento = xmlProcCancelamento
            Me.StatusFinal = StatusFinal
            Me.Base64PDF = Base64PDF
            Me.numeroCupom = numeroCupom
            Me.numeroMesa = numeroMesa
            Me.numeroDelivery = numeroDelivery
            Me.numeroPedido = numeroPedido
            Me.numeroOS = numeroOS
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply for the Nfce operation, read from SyncErpAssinadorXmlNfceResponse. Like the Nfse
    ''' response, it holds a single string result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SyncErpAssinadorXmlNfceResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class SyncErpAssinadorXmlNfceResponse
        
        ''' <summary>
        ''' Stays Nothing if the reply carries no result element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public SyncErpAssinadorXmlNfceResult As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal SyncErpAssinadorXmlNfceResult As String)
            MyBase.New
            Me.SyncErpAssinadorXmlNfceResult = SyncErpAssinadorXmlNfceResult
        End Sub
    End Class
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class NFCe
        Inherits acessaBanco
        
        ''' <summary>
        ''' The backing fields hold the state, and only the public setters raise change
        ''' notification. Assigning one of these fields directly inside the class therefore updates
        ''' the value without notifying anyone.
        ''' </summary>
        Private idNFCeField As Integer
        
        Private idOrganizacaoField As System.Nullable(Of Integer)
        
        Private idFilialField As System.Nullable(Of Integer)
        
        Private origemVendaField As String
        
        Private numeroNFCeField As System.Nullable(Of Integer)
        
        Private chaveField As String
        
        Private cPFCNPJField As String
        
        Private autorizacaoProtocoloField As String
        
        Private autorizacaoDataField As System.Nullable(Of Date)
        
        Private dataEmissaoField As System.Nullable(Of Date)
        
        Private dataRegistroBDField As System.Nullable(Of Date)
        
        Private jsonItensField As String
        
        Private statusAutorizacaoField As System.Nullable(Of Integer)
        
        Private statusCancelamentoField As System.Nullable(Of Integer)
        
        Private caixaField As System.Nullable(Of Integer)
        
        Private idOperadorField As System.Nullable(Of Integer)
        
        Private nomeOperadorField As String
        
        Private emailField As String
        
        ''' <summary>
        ''' This is a Guid rather than a Nullable, so UuidNfce always serializes, as the default
        ''' Guid if it was never set.
        ''' </summary>
        Private uuidNfceField As System.Guid
        
        Private xMLProcField As String
        
        Private xMLProcCancelamentoField As String
        
        Private valorTotalNotaField As System.Nullable(Of Decimal)
        
        Private statusFinalField As String
        
        Private numeroCupomField As System.Nullable(Of Integer)
        
        Private numeroMesaField As System.Nullable(Of Integer)
        
        Private numeroDeliveryField As System.Nullable(Of Integer)
        
        Private pDFBase64Field As String
        
        Private xmlInutilizacaoField As String
        
        Private dataInutilizacaoField As System.Nullable(Of Date)
        
        Private idPedidoERPField As System.Nullable(Of Integer)
        
        Private idOsField As System.Nullable(Of Integer)
        
        ''' <summary>
        ''' Once any member uses Order, XmlSerializer needs Order on every serialized member. The
        ''' values here run 0 to 30 without gaps. IdNFCe is a plain Integer with no IsNullable, so
        ''' it is always written, as 0 when unset.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property IdNFCe() As Integer
            Get
                Return Me.idNFCeField
            End Get
            Set
                ' The field is stored before the event is raised, so a handler that reads IdNFCe
                ' already sees the new value. There is no comparison with the old value, so
                ' assigning the same number still raises the event. Every setter below follows
                ' this store-then-notify pattern.
                Me.idNFCeField = value
                ' This string must equal the property name exactly, because INotifyPropertyChanged
                ' listeners match on it. A mismatch would leave bindings to IdNFCe stale without
                ' raising any error.
                Me.RaisePropertyChanged("IdNFCe")
            End Set
        End Property
        
        ''' <summary>
        ''' IsNullable:=True on the Nullable properties makes XmlSerializer write Nothing as an
        ''' xsi:nil element. String properties such as OrigemVenda lack the flag, so XmlSerializer
        ''' omits them when they are Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=1)>  _
        Public Property IdOrganizacao() As System.Nullable(Of Integer)
            Get
                Return Me.idOrganizacaoField
            End Get
            Set
                Me.idOrganizacaoField = value
                Me.RaisePropertyChanged("IdOrganizacao")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=2)>  _
        Public Property IdFilial() As System.Nullable(Of Integer)
            Get
                Return Me.idFilialField
            End Get
            Set
                Me.idFilialField = value
                Me.RaisePropertyChanged("IdFilial")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property OrigemVenda() As String
            Get
                Return Me.origemVendaField
            End Get
            Set
                Me.origemVendaField = value
                Me.RaisePropertyChanged("OrigemVenda")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=4)>  _
        Public Property NumeroNFCe() As System.Nullable(Of Integer)
            Get
                Return Me.numeroNFCeField
            End Get
            Set
                Me.numeroNFCeField = value
                Me.RaisePropertyChanged("NumeroNFCe")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property Chave() As String
            Get
                Return Me.chaveField
            End Get
            Set
                Me.chaveField = value
                Me.RaisePropertyChanged("Chave")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property CPFCNPJ() As String
            Get
                Return Me.cPFCNPJField
            End Get
            Set
                Me.cPFCNPJField = value
                Me.RaisePropertyChanged("CPFCNPJ")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property AutorizacaoProtocolo() As String
            Get
                Return Me.autorizacaoProtocoloField
            End Get
            Set
                Me.autorizacaoProtocoloField = value
                Me.RaisePropertyChanged("AutorizacaoProtocolo")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=8)>  _
        Public Property AutorizacaoData() As System.Nullable(Of Date)
            Get
                Return Me.autorizacaoDataField
            End Get
            Set
                Me.autorizacaoDataField = value
                Me.RaisePropertyChanged("AutorizacaoData")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlSerializer writes a set value in its own dateTime text form and writes nil when it is
        ''' Nothing. The request class's DataEmissao, by contrast, is a caller-formatted String.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=9)>  _
        Public Property DataEmissao() As System.Nullable(Of Date)
            Get
                Return Me.dataEmissaoField
            End Get
            Set
                Me.dataEmissaoField = value
                Me.RaisePropertyChanged("DataEmissao")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=10)>  _
        Public Property DataRegistroBD() As System.Nullable(Of Date)
            Get
                Return Me.dataRegistroBDField
            End Get
            Set
                Me.dataRegistroBDField = value
                Me.RaisePropertyChanged("DataRegistroBD")
            End Set
        End Property
        
        ''' <summary>
        ''' JsonItens holds JSON as a single string. XmlSerializer escapes it as text and neither
        ''' parses nor validates it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>  _
        Public Property JsonItens() As String
            Get
                Return Me.jsonItensField
            End Get
            Set
                Me.jsonItensField = value
                Me.RaisePropertyChanged("JsonItens")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=12)>  _
        Public Property StatusAutorizacao() As System.Nullable(Of Integer)
            Get
                Return Me.statusAutorizacaoField
            End Get
            Set
                Me.statusAutorizacaoField = value
                Me.RaisePropertyChanged("StatusAutorizacao")
            End Set
        End Property
        
        ''' <summary>
        ''' The property name starts in lower case, and the notification string matches it. The XML
        ''' element name also comes from the property name, so it serializes as statusCancelamento,
        ''' unlike the capitalized StatusAutorizacao above.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=13)>  _
        Public Property statusCancelamento() As System.Nullable(Of Integer)
            Get
                Return Me.statusCancelamentoField
            End Get
            Set
                Me.statusCancelamentoField = value
                Me.RaisePropertyChanged("statusCancelamento")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=14)>  _
        Public Property Caixa() As System.Nullable(Of Integer)
            Get
                Return Me.caixaField
            End Get
            Set
                Me.caixaField = value
                Me.RaisePropertyChanged("Caixa")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=15)>  _
        Public Property IdOperador() As System.Nullable(Of Integer)
            Get
                Return Me.idOperadorField
            End Get
            Set
                Me.idOperadorField = value
                Me.RaisePropertyChanged("IdOperador")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=16)>  _
        Public Property NomeOperador() As String
            Get
                Return Me.nomeOperadorField
            End Get
            Set
                Me.nomeOperadorField = value
                Me.RaisePropertyChanged("NomeOperador")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=17)>  _
        Public Property Email() As String
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = value
                Me.RaisePropertyChanged("Email")
            End Set
        End Property
        
        ''' <summary>
        ''' NomeOperador, Email and UuidNfce sit at Order 16 to 18. UuidNfce has no IsNullable
        ''' because a Guid can never be Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=18)>  _
        Public Property UuidNfce() As System.Guid
            Get
                Return Me.uuidNfceField
            End Get
            Set
                Me.uuidNfceField = value
                Me.RaisePropertyChanged("UuidNfce")
            End Set
        End Property
        
        ''' <summary>
        ''' XMLProc and XMLProcCancelamento store XML documents as strings. The markup is escaped on
        ''' serialization and comes back as the same text on deserialization.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=19)>  _
        Public Property XMLProc() As String
            Get
                Return Me.xMLProcField
            End Get
            Set
                Me.xMLProcField = value
                Me.RaisePropertyChanged("XMLProc")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=20)>  _
        Public Property XMLProcCancelamento() As String
            Get
                Return Me.xMLProcCancelamentoField
            End Get
            Set
                Me.xMLProcCancelamentoField = value
                Me.RaisePropertyChanged("XMLProcCancelamento")
            End Set
        End Property
        
        ''' <summary>
        ''' valorTotalNota keeps the lower-case element name it is declared with. It is a Decimal,
        ''' the same type as the request's valorNota.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=21)>  _
        Public Property valorTotalNota() As System.Nullable(Of Decimal)
            Get
                Return Me.valorTotalNotaField
            End Get
            Set
                Me.valorTotalNotaField = value
                Me.RaisePropertyChanged("valorTotalNota")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=22)>  _
        Public Property StatusFinal() As String
            Get
                Return Me.statusFinalField
            End Get
            Set
                Me.statusFinalField = value
                Me.RaisePropertyChanged("StatusFinal")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=23)>  _
        Public Property NumeroCupom() As System.Nullable(Of Integer)
            Get
                Return Me.numeroCupomField
            End Get
            Set
                Me.numeroCupomField = value
                Me.RaisePropertyChanged("NumeroCupom")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=24)>  _
        Public Property NumeroMesa() As System.Nullable(Of Integer)
            Get
                Return Me.numeroMesaField
            End Get
            Set
                Me.numeroMesaField = value
                Me.RaisePropertyChanged("NumeroMesa")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=25)>  _
        Public Property NumeroDelivery() As System.Nullable(Of Integer)
            Get
                Return Me.numeroDeliveryField
            End Get
            Set
                Me.numeroDeliveryField = value
                Me.RaisePropertyChanged("NumeroDelivery")
            End Set
        End Property
        
        ''' <summary>
        ''' PDFBase64 is text. Convert.FromBase64String turns it back into bytes and throws
        ''' FormatException if the string is not valid Base64.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=26)>  _
        Public Property PDFBase64() As String
            Get
                Return Me.pDFBase64Field
            End Get
            Set
                Me.pDFBase64Field = value
                Me.RaisePropertyChanged("PDFBase64")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlInutilizacao and DataInutilizacao, at Order 27 and 28, have no field in either
        ''' request contract.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=27)>  _
        Public Property XmlInutilizacao() As String
            Get
                Return Me.xmlInutilizacaoField
            End Get
            Set
                Me.xmlInutilizacaoField = value
                Me.RaisePropertyChanged("XmlInutilizacao")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=28)>  _
        Public Property DataInutilizacao() As System.Nullable(Of Date)
            Get
                Return Me.dataInutilizacaoField
            End Get
            Set
                Me.dataInutilizacaoField = value
                Me.RaisePropertyChanged("DataInutilizacao")
            End Set
        End Property
        
        ''' <summary>
        ''' IdPedidoERP and IdOs close the sequence at Order 29 and 30. A new serialized property
        ''' needs its own Order, such as 31, because XmlSerializer rejects a type where only some
        ''' members carry one.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=29)>  _
        Public Property IdPedidoERP() As System.Nullable(Of Integer)
            Get
                Return Me.idPedidoERPField
            End Get
            Set
                Me.idPedidoERPField = value
                Me.RaisePropertyChanged("IdPedidoERP")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=30)>  _
        Public Property IdOs() As System.Nullable(Of Integer)
            Get
                Return Me.idOsField
            End Get
            Set
                Me.idOsField = value
                Me.RaisePropertyChanged("IdOs")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Base class that supplies change notification to NFCe. XmlInclude(GetType(NFCe)) tells
    ''' XmlSerializer about the derived type. A value declared as acessaBanco that is really an NFCe
    ''' is then written with an xsi:type marker and read back as NFCe. It has no serialized members
    ''' of its own.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(NFCe)),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class acessaBanco
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Field-like event that satisfies INotifyPropertyChanged. Handlers attach with AddHandler
        ''' and receive the sender and the changed property's name.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected, so only derived types such as NFCe can raise the event. Each call creates a
        ''' new PropertyChangedEventArgs carrying the given name.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' RaiseEvent does nothing when no handler is attached, so setters can call this
            ' unconditionally without checking for subscribers.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
