' Declares a typed client for a remote SOAP service and one data class that the service can
' return. ApiGeneralSoapClient builds its channel through WCF ClientBase, either from
' configuration or from the binding and address given to a constructor. Each of its methods hands
' its arguments unchanged to that channel and returns the reply as a String, a
' RetornoStatusOrganizacaoV2 or a DadosContaBancaria. When a DadosContaBancaria reply is
' deserialized, its properties are set in the sequence fixed by their Order values, and each
' setter raises PropertyChanged. Between calls, the client instance holds no state except its
' channel.
Namespace ServiceReferenceApiGeneral
    
    ''' <summary>
    ''' Carries one bank account record: the IdOrganizacao and IdFilial integers, then Token, bank
    ''' name and code, LiteralConta, the Emitente* values, Certificado and SenhaCertificado, all as
    ''' Strings. XmlType places the type in the XML namespace named in the attribute. Element names
    ''' equal the property names, so renaming a property changes the XML it reads and writes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class DadosContaBancaria
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The backing fields start as 0 for the two Integer ids and as Nothing for every String.
        ''' If the XML leaves an element out, the field keeps that default, so a missing id reads as
        ''' 0.
        ''' </summary>
        Private idOrganizacaoField As Integer
        
        Private idFilialField As Integer
        
        Private tokenField As String
        
        Private nomeBancoField As String
        
        Private codigoBancoFebrabanField As String
        
        Private literalContaField As String
        
        Private emitenteNomeField As String
        
        Private emitenteDocumentoField As String
        
        Private emitenteEnderecoField As String
        
        Private emitenteEnderecoNumeroField As String
        
        Private emitenteBairroField As String
        
        Private emitenteCEPField As String
        
        Private emitenteCidadeField As String
        
        Private emitenteUFField As String
        
        Private emitenteAgenciaField As String
        
        Private emitenteAgenciaDVField As String
        
        Private emitenteContaField As String
        
        Private emitenteDVField As String
        
        Private certificadoField As String
        
        Private senhaCertificadoField As String
        
        ''' <summary>
        ''' The Order values 0 to 19 fix the element sequence the serializer writes and expects.
        ''' Once any member carries Order, XmlSerializer requires every serialized member to carry
        ''' one, so a new property needs Order 20 rather than none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property IdOrganizacao() As Integer
            Get
                Return Me.idOrganizacaoField
            End Get
            Set
                Me.idOrganizacaoField = value
                ' The setter stores the value first and then raises the event, so a handler that
                ' reads IdOrganizacao sees the new value. There is no equality check, so assigning
                ' the same value again still fires PropertyChanged, and the same holds for every
                ' setter below.
                Me.RaisePropertyChanged("IdOrganizacao")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property IdFilial() As Integer
            Get
                Return Me.idFilialField
            End Get
            Set
                Me.idFilialField = value
                Me.RaisePropertyChanged("IdFilial")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property Token() As String
            Get
                Return Me.tokenField
            End Get
            Set
                ' Token is stored and sent exactly as given; nothing here checks or trims it.
                Me.tokenField = value
                Me.RaisePropertyChanged("Token")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property NomeBanco() As String
            Get
                Return Me.nomeBancoField
            End Get
            Set
                Me.nomeBancoField = value
                Me.RaisePropertyChanged("NomeBanco")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property CodigoBancoFebraban() As String
            Get
                Return Me.codigoBancoFebrabanField
            End Get
            Set
                Me.codigoBancoFebrabanField = value
                Me.RaisePropertyChanged("CodigoBancoFebraban")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property LiteralConta() As String
            Get
                Return Me.literalContaField
            End Get
            Set
                Me.literalContaField = value
                Me.RaisePropertyChanged("LiteralConta")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property EmitenteNome() As String
            Get
                Return Me.emitenteNomeField
            End Get
            Set
                Me.emitenteNomeField = value
                Me.RaisePropertyChanged("EmitenteNome")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property EmitenteDocumento() As String
            Get
                Return Me.emitenteDocumentoField
            End Get
            Set
                Me.emitenteDocumentoField = value
                Me.RaisePropertyChanged("EmitenteDocumento")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=8)>  _
        Public Property EmitenteEndereco() As String
            Get
                Return Me.emitenteEnderecoField
            End Get
            Set
                Me.emitenteEnderecoField = value
                Me.RaisePropertyChanged("EmitenteEndereco")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=9)>  _
        Public Property EmitenteEnderecoNumero() As String
            Get
                Return Me.emitenteEnderecoNumeroField
            End Get
            Set
                Me.emitenteEnderecoNumeroField = value
                Me.RaisePropertyChanged("EmitenteEnderecoNumero")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=10)>  _
        Public Property EmitenteBairro() As String
            Get
                Return Me.emitenteBairroField
            End Get
            Set
                Me.emitenteBairroField = value
                Me.RaisePropertyChanged("EmitenteBairro")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=11)>  _
        Public Property EmitenteCEP() As String
            Get
                Return Me.emitenteCEPField
            End Get
            Set
                Me.emitenteCEPField = value
                Me.RaisePropertyChanged("EmitenteCEP")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=12)>  _
        Public Property EmitenteCidade() As String
            Get
                Return Me.emitenteCidadeField
            End Get
            Set
                Me.emitenteCidadeField = value
                Me.RaisePropertyChanged("EmitenteCidade")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=13)>  _
        Public Property EmitenteUF() As String
            Get
                Return Me.emitenteUFField
            End Get
            Set
                Me.emitenteUFField = value
                Me.RaisePropertyChanged("EmitenteUF")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=14)>  _
        Public Property EmitenteAgencia() As String
            Get
                Return Me.emitenteAgenciaField
            End Get
            Set
                Me.emitenteAgenciaField = value
                Me.RaisePropertyChanged("EmitenteAgencia")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=15)>  _
        Public Property EmitenteAgenciaDV() As String
            Get
                Return Me.emitenteAgenciaDVField
            End Get
            Set
                Me.emitenteAgenciaDVField = value
                Me.RaisePropertyChanged("EmitenteAgenciaDV")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=16)>  _
        Public Property EmitenteConta() As String
            Get
                Return Me.emitenteContaField
            End Get
            Set
                Me.emitenteContaField = value
                Me.RaisePropertyChanged("EmitenteConta")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=17)>  _
        Public Property EmitenteDV() As String
            Get
                Return Me.emitenteDVField
            End Get
            Set
                Me.emitenteDVField = value
                Me.RaisePropertyChanged("EmitenteDV")
            End Set
        End Property
        
        ''' <summary>
        ''' Certificado and SenhaCertificado are ordinary String properties, serialized like the
        ''' rest, at positions 18 and 19.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=18)>  _
        Public Property Certificado() As String
            Get
                Return Me.certificadoField
            End Get
            Set
                Me.certificadoField = value
                Me.RaisePropertyChanged("Certificado")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=19)>  _
        Public Property SenhaCertificado() As String
            Get
                Return Me.senhaCertificadoField
            End Get
            Set
                Me.senhaCertificadoField = value
                Me.RaisePropertyChanged("SenhaCertificado")
            End Set
        End Property
        
        ''' <summary>
        ''' This event backs INotifyPropertyChanged. Handlers run synchronously on whichever thread
        ''' performs the assignment, including the thread that deserializes a service reply.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' RaiseEvent does nothing when no handler is attached, so setters work before anyone
            ' subscribes. Because the sub is Protected, a subclass can raise the event for a
            ' property it computes.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Typed proxy over the ApiGeneralSoap contract. No method catches anything, so communication
    ''' errors, timeouts and SOAP faults reach the caller as exceptions. The instance owns its
    ''' channel, and callers close or abort it through the members inherited from ClientBase.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class ApiGeneralSoapClient
        Inherits System.ServiceModel.ClientBase(Of frente_caixa.ServiceReferenceApiGeneral.ApiGeneralSoap)
        Implements frente_caixa.ServiceReferenceApiGeneral.ApiGeneralSoap
        
        ''' <summary>
        ''' Uses the endpoint configuration for this contract found in the application config file.
        ''' ClientBase reports an error if none, or more than one, matches.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Picks one named endpoint element from configuration, which resolves the case where
        ''' several endpoints serve the same contract.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Keeps the named binding setup but replaces its configured address with this string, so
        ''' the same settings can target another server.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Builds the endpoint entirely in code from the binding and address, without reading the
        ''' config file.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' usuarioAPI and senhaAPI travel as ordinary message parameters rather than as ClientBase
        ''' credentials. The String result is returned unparsed.
        ''' </summary>
        Public Function listaEmpresas(ByVal revenda As String, ByVal usuarioAPI As String, ByVal senhaAPI As String, ByVal nomeCliente As String) As String Implements frente_caixa.ServiceReferenceApiGeneral.ApiGeneralSoap.listaEmpresas
            Return MyBase.Channel.listaEmpresas(revenda, usuarioAPI, senhaAPI, nomeCliente)
        End Function
        
        ''' <summary>
        ''' The reply String is passed through unchanged; interpreting it is left to the caller.
        ''' </summary>
        Public Function efetuaLogin(ByVal usuario As String, ByVal senha As String) As String Implements frente_caixa.ServiceReferenceApiGeneral.ApiGeneralSoap.efetuaLogin
            Return MyBase.Channel.efetuaLogin(usuario, senha)
        End Function
        
        ''' <summary>
        ''' idOrga and acaoBloqueioDesbloqueio are Strings here, unlike the Integer ids of the
        ''' status methods, so the caller must format them.
        ''' </summary>
        Public Function realizaBloqueioDesbloqueioOrganizacao(ByVal idOrga As String, ByVal revenda As String, ByVal acaoBloqueioDesbloqueio As String, ByVal usuarioAPI As String, ByVal senhaAPI As String) As String Implements frente_caixa.ServiceReferenceApiGeneral.ApiGeneralSoap.realizaBloqueioDesbloqueioOrganizacao
            Return MyBase.Channel.realizaBloqueioDesbloqueioOrganizacao(idOrga, revenda, acaoBloqueioDesbloqueio, usuarioAPI, senhaAPI)
        End Function
        
        ''' <summary>
        ''' The three status variants take the same two Integer ids. The first two return a String,
        ''' while V3 returns a RetornoStatusOrganizacaoV2 object built by the channel from the
        ''' reply.
        ''' </summary>
        Public Function verificaStatusOrganizacao(ByVal idOrganizacao As Integer, ByVal idFilial As Integer) As String Implements frente_caixa.ServiceReferenceApiGeneral.ApiGeneralSoap.verificaStatusOrganizacao
            Return MyBase.Channel.verificaStatusOrganizacao(idOrganizacao, idFilial)
        End Function
        
        Public Function verificaStatusOrganizacaoV2(ByVal idOrganizacao As Integer, ByVal idFilial As Integer) As String Implements frente_caixa.ServiceReferenceApiGeneral.ApiGeneralSoap.verificaStatusOrganizacaoV2
            Return MyBase.Channel.verificaStatusOrganizacaoV2(idOrganizacao, idFilial)
        End Function
        
        Public Function verificaStatusOrganizacaoV3(ByVal idOrganizacao As Integer, ByVal idFilial As Integer) As frente_caixa.ServiceReferenceApiGeneral.RetornoStatusOrganizacaoV2 Implements frente_caixa.ServiceReferenceApiGeneral.ApiGeneralSoap.verificaStatusOrganizacaoV3
            Return MyBase.Channel.verificaStatusOrganizacaoV3(idOrganizacao, idFilial)
        End Function
        
        ''' <summary>
        ''' The token is the only input. The reply is deserialized into the DadosContaBancaria class
        ''' above, so any element the reply leaves out stays at its default.
        ''' </summary>
        Public Function obtemDadosContaBancaria(ByVal token As String) As frente_caixa.ServiceReferenceApiGeneral.DadosContaBancaria Implements frente_caixa.ServiceReferenceApiGeneral.ApiGeneralSoap.obtemDadosContaBancaria
            Return MyBase.Channel.obtemDadosContaBancaria(token)
        End Function
    End Class
End Namespace
