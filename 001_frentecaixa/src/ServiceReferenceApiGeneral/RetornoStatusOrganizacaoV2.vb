Namespace ServiceReferenceApiGeneral

    ''' <summary>
    ''' Reply type of verificaStatusOrganizacaoV3, filled by XmlSerializer: whether the organisation
    ''' may use the program, and the message to show when it may not.
    ''' </summary>
    <System.SerializableAttribute(),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>
    Public Class RetornoStatusOrganizacaoV2
        Public Property IdOrganizacao As Integer
        Public Property IdFilial As Integer
        Public Property Ativa As Boolean
        Public Property Mensagem As String
    End Class
End Namespace
