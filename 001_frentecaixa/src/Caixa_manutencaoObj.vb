Imports System.Data.SqlClient
''' <summary>
''' Indica que opção o operador escolheu ao adicionar um suprimento no caixa.
''' </summary>
Public Enum OpcaoCaixaEntrada

    ''' <summary>
    ''' operador irá informar qual é seu nome
    ''' </summary>
    ABRIR_CAIXA_PEDE_OPERADOR

    ''' <summary>
    ''' IA querer Cadastrar Novo Cliente Fora
    ''' </summary>
    PERGUNTA_NFP
    ''' <summary>
    ''' Pede para operador informar o supridor
    ''' </summary>
    ABRIR_CAIXA_PEDE_SUPRIMENTO
End Enum

''' <summary>
''' Values are implicit, 0 to 3 in declared order; reordering or inserting members changes any
''' stored number.
''' </summary>
Public Enum StatusCaixa

    ABERTO
    FECHADO
    VENDER
    SOLICITACLIENTE
    AUTORIZAR
End Enum
