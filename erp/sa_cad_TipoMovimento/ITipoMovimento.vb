''' <summary>
''' Contract that facTipoMovimento.fnConstruir returns and negTipoMovimento calls;
''' repTipoMovimento_SqlServer implements it, and repTipoMovimento_MySql inherits that
''' implementation.
''' </summary>
Friend Interface ITipoMovimento
    Sub Dispose()
    Function fnConsulta(ByVal p_intEmpresa As Integer, ByVal p_strCodigo As String, ByVal p_strDescricao As String, ByVal p_blnEntradas As Boolean, ByVal p_blnSaidas As Boolean, ByVal p_blnServico As Boolean) As List(Of basTipoMovimentoExtendido)
    Function fnConsultaTipoMovimentoExtendido(ByVal p_intEmpresa As Integer, ByVal p_intCodigo As Integer) As basTipoMovimentoExtendido
End Interface
