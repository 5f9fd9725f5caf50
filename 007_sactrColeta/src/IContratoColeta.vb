''' <summary>
''' Declares the read and write contract for basContratoColeta records. Lists come back whole,
''' capped by p_intLimite, or narrowed by p_intIdcontrato alone or together with p_intIdcoleta. The
''' fnConsultaExtendida variants filter by IDCONTRATO, optionally adding IDENT_CONTRATO or
''' PontoColeta. fnConsulta and fnConsultacomWhere each take a basContratoColeta object as input.
''' Records can be inserted or altered, but no delete is declared.
''' </summary>
Friend Interface IContratoColeta

    Function fnConsultaTodos() As List(Of basContratoColeta)

    Function fnConsultaTodos(ByVal p_intLimite As Integer) As List(Of basContratoColeta)

    Function fnConsulta01(ByVal p_intIdcontrato As Integer, ByVal p_intIdcoleta As Integer) As List(Of basContratoColeta)

    Function fnConsulta(ByVal p_obj As basContratoColeta)

    Function fnConsultacomWhere(ByVal p_objWhere As basContratoColeta)

    Function fnhdr() As String

    Function fnConsultaExtendida(ByVal IDCONTRATO As Integer)As List(Of basContratoColeta)

    Function fnConsultaExtendidaIDENTIFICADOR(ByVal IDCONTRATO As Integer, ByVal IDENT_CONTRATO As String) As List(Of basContratoColeta)

    Function fnConsultaExtendidaPontoColeta(ByVal IDCONTRATO As Integer, ByVal PontoColeta As String) As List(Of basContratoColeta)

    Sub sbAlterar(ByVal p_ContratoColeta As basContratoColeta)

    Sub sbInserir(ByVal p_ContratoColeta As basContratoColeta)

    Sub Dispose()


    Function fnConsulta01(p_intIdcontrato As Integer) As List(Of basContratoColeta)
End Interface
