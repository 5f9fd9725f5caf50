''' <summary>
''' Declares the data-access contract for basColetaItems records. Lists can come back whole, capped
''' by p_intLimite, or filtered by p_intIdcontrato, p_intIdcoleta and item code, with or without
''' p_intLocal_coleta. Two checks return only a Boolean, and fnConsultaMOVCOL returns basMovCol rows
''' instead. Single records go through sbInserir, sbAlterar and sbDeletar, and Dispose ends use of
''' an implementation.
''' </summary>
Friend Interface IColetaItems
    Function fnConsultaTodos() As List(Of basColetaItems)

    Function fnConsultaTodos(ByVal p_intLimite As Integer) As List(Of basColetaItems)

    Function fnConsulta01(ByVal p_intIdcontrato As Integer, ByVal p_intIdcoleta As Integer, ByVal p_intLocal_coleta As Integer, ByVal p_strCoditem As String) As List(Of basColetaItems)

    Function fnConsulta01(ByVal p_intIdcontrato As Integer, ByVal p_intIdcoleta As Integer,  ByVal p_strCoditem As String) As List(Of basColetaItems)

    Function fnConsulta02(ByVal p_intIdcontrato As Integer, ByVal p_intIdcoleta As Integer) As List(Of basColetaItems)

    Function fnConsultaCodItem(ByVal p_strIdContrato As String, ByVal p_strCoditem As String) As Boolean

    Function fnConsultaStatusDOC(ByVal p_strEMPRESA As String, ByVal p_strSEQ As String) As Boolean

    Function fnConsultaMOVCOL(ByVal p_strIdcontrato As String, ByVal p_strIdcoleta As String, ByVal p_CodItem As String) As List(Of basMovCol)


    Sub sbAlterar(ByVal p_ColetaItems As basColetaItems)

    Sub sbInserir(ByVal p_ColetaItems As basColetaItems)

    Sub sbDeletar(ByVal p_ColetaItems As basColetaItems)

    Sub Dispose()
End Interface
