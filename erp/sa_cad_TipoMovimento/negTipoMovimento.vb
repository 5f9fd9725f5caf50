''' <summary>
''' Consulta e captura dos tipos de movimento (TBPNF).
''' </summary>
Public Class negTipoMovimento
    ''' <summary>
    ''' Set by facTipoMovimento.fnConstruir in the constructor; it stays Nothing when the default
    ''' Dados is neither SQL Server nor MySQL, and Dispose sets it back to Nothing.
    ''' </summary>
    Private objRepositorio As ITipoMovimento
    ''' <summary>
    ''' This field and strUsuario are read only by fnCapturaMovimentoPorServico; the query methods
    ''' take the company as a parameter instead.
    ''' </summary>
    Private intEmpresa As Integer
    Private strUsuario As String

    ''' <summary>
    ''' The class does not implement IDisposable, so it cannot sit in a Using block; callers call
    ''' Dispose themselves, as fnCaptura does in its Finally.
    ''' </summary>
    Public Sub New(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String)
        Try
            intEmpresa = p_intEmpresa
            strUsuario = p_strUsuario
            objRepositorio = facTipoMovimento.fnConstruir()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub Dispose()
        Try
            ' Closes the repository's connection; any error while closing is swallowed, and
            ' clearing the field makes a second call do nothing.
            If objRepositorio IsNot Nothing Then objRepositorio.Dispose()
            objRepositorio = Nothing
        Catch ex As Exception
        End Try
    End Sub

    Public Function fnConsulta(ByVal p_intEmpresa As Integer, ByVal p_strCodigo As String, ByVal p_strDescricao As String, ByVal p_blnEntradas As Boolean, ByVal p_blnSaidas As Boolean, ByVal p_blnServico As Boolean) As List(Of basTipoMovimentoExtendido)
        Try
            Return objRepositorio.fnConsulta(p_intEmpresa, p_strCodigo, p_strDescricao, p_blnEntradas, p_blnSaidas, p_blnServico)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Lista com o tipo de movimento do código (vazia quando não existe).
    ''' </summary>
    Public Function fnConsulta01(ByVal p_intEmpresa As Integer, ByVal p_intCodigo As Integer) As List(Of basTipoMovimento)
        ' Passes the code as text with an empty description and no flags, so only EMPRESA and
        ' CODIGO filter: code 12 becomes "12", then CODIGO = 12, giving zero or one item. Cast
        ' keeps the extended objects and changes only the list's element type.
        Try
            Return objRepositorio.fnConsulta(p_intEmpresa, p_intCodigo.ToString, "", False, False, False).Cast(Of basTipoMovimento).ToList
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' O tipo de movimento do código com FLGES/FLSERV; Nothing quando não existe.
    ''' </summary>
    Public Function fnConsultaTipoMovimentoExtendido(ByVal p_intEmpresa As Integer, ByVal p_intCodigo As Integer) As basTipoMovimentoExtendido
        Try
            Return objRepositorio.fnConsultaTipoMovimentoExtendido(p_intEmpresa, p_intCodigo)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Abre a tela de captura filtrada por entradas/saídas; devolve o tipo escolhido ou Nothing quando cancelada.
    ''' </summary>
    Public Shared Function fnAbreTelaCaptura(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String, ByVal p_blnEntradas As Boolean, ByVal p_blnSaidas As Boolean) As basTipoMovimento
        ' Service filter off; both flags True or both False leave FLGES unfiltered.
        Return fnCaptura(p_intEmpresa, p_strUsuario, p_blnEntradas, p_blnSaidas, False)
    End Function

    ''' <summary>
    ''' A mesma captura, só com os movimentos de serviço.
    ''' </summary>
    Public Function fnCapturaMovimentoPorServico() As basTipoMovimento
        ' Uses the company and user given to the constructor; both direction flags are False, so
        ' every FLGES value passes and only FLSERV = 'S' limits the list.
        Return fnCaptura(intEmpresa, strUsuario, False, False, True)
    End Function

    Private Shared Function fnCaptura(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String, ByVal p_blnEntradas As Boolean, ByVal p_blnSaidas As Boolean, ByVal p_blnServico As Boolean) As basTipoMovimento
        ' Declared outside the Try so the Finally can dispose it; it is created only on the first
        ' search, so a dialog closed before any search opens no repository.
        Dim negTipo As negTipoMovimento = Nothing
        Try
            Using frm As New sa_glo_Componentes.frmCaptura("frmCapturaTipoMovimento", "Captura de Tipo de Movimento", p_strUsuario, {{"txtCodigo", "Código:"}, {"txtDescricao", "Descrição:"}},
                    Function(f)
                        ' Later searches in the same dialog reuse this instance and its
                        ' connection.
                        If negTipo Is Nothing Then negTipo = New negTipoMovimento(p_intEmpresa, p_strUsuario)
                        ' f(0) is the code box and f(1) the description box, in the order of the
                        ' field array; the repository applies CInt to a non-blank code, so the
                        ' code box must hold a whole number.
                        Return negTipo.fnConsulta(p_intEmpresa, f(0), f(1), p_blnEntradas, p_blnSaidas, p_blnServico)
                    End Function,
                    {New DataGridViewTextBoxColumn With {.Name = "colCodigo", .HeaderText = "Código", .Width = 70},
                     New DataGridViewTextBoxColumn With {.Name = "colDescricao", .HeaderText = "Descrição", .Width = 300},
                     New DataGridViewTextBoxColumn With {.Name = "colTipo", .HeaderText = "Tipo", .Width = 90}},
                    Function(o)
                        Dim objTipo As basTipoMovimentoExtendido = CType(o, basTipoMovimentoExtendido)
                        ' The type column trims Flges: " 2" becomes "2" and shows "Saída"; any
                        ' value other than "1" or "2" shows blank.
                        Return {objTipo.Codigo, objTipo.Descricao, If(objTipo.Flges.Trim = "1", "Entrada", If(objTipo.Flges.Trim = "2", "Saída", ""))}
                    End Function)
                frm.ShowDialog()
                ' The extended object is a basTipoMovimento, so this cast holds; Nothing comes
                ' back when nothing was chosen.
                Return CType(frm.objCapturado, basTipoMovimento)
            End Using
        Catch ex As Exception
            Throw ex
        Finally
            ' Runs after the form is gone, even when the dialog throws, closing the connection
            ' opened by the search lambda.
            If negTipo IsNot Nothing Then negTipo.Dispose()
        End Try
    End Function
End Class
