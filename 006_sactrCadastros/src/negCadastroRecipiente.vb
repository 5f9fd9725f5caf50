''' <summary>
''' Negócio dos recipientes (ADATBCTR_PROREC), sobre o repositório que a fábrica escolhe pela
''' configuração do banco, no modelo de negGRUPOCONTRATO.
''' </summary>
Public Class negCadastroRecipiente

    Private objRepositorio As ICadastroRecipiente

    ''' <summary>
    ''' Empresa e usuário não são guardados (como em negGRUPOCONTRATO); as telas leem os de Config.
    ''' </summary>
    Sub New(p_intEmpresa As Integer,
            p_strUsuario As String)
        Try
            ' Fabricar Repositorio
            objRepositorio = facCadastroRecipiente.fnConstruir()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function fnConsulta(ByVal p_obj As basCadastroRecipiente) As List(Of basCadastroRecipiente)
        Try
            Return objRepositorio.fnConsulta(p_obj)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function fnConsultacomWhere(ByVal p_obj As basCadastroRecipiente) As List(Of basCadastroRecipiente)
        Try
            Return objRepositorio.fnConsultacomWhere(p_obj)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function fnConsultaExtendido(ByVal p_intEmpresa As Integer, ByVal p_strCodigo As String, ByVal p_strDescricao As String) As List(Of basCadastroRecipienteExtendido)
        Try
            Return objRepositorio.fnConsultaExtendido(p_intEmpresa, p_strCodigo, p_strDescricao)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' True quando nenhum item de documento (ADATBCTR_DOCUME_ITM) usa o recipiente, isto é, quando
    ''' ele pode ser excluído.
    ''' </summary>
    Public Function fnConsultaDOCUME_ITM(ByVal p_GRPEmpresa As String, ByVal p_Empresa As String, ByVal p_Codigo As String) As Boolean
        Try
            Return objRepositorio.fnConsultaDOCUME_ITM(p_GRPEmpresa, p_Empresa, p_Codigo)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Tenta alterar e só inclui quando a alteração falha com a mensagem iniciada por "23"
    ''' (nenhum registro), como negGRUPOCONTRATO.sbPersistir.
    ''' </summary>
    Public Sub sbPersistir(p_objEntrada As basCadastroRecipiente)
        Try
            objRepositorio.sbAlterar(p_objEntrada)
        Catch ex As Exception
            If ex.Message.Length >= 3 Then
                If ex.Message.Substring(0, 2) = "23" Then
                    Try
                        objRepositorio.sbInserir(p_objEntrada)
                        Return
                    Catch exin As Exception
                        Throw exin
                    End Try
                End If
            End If
            Throw ex
        End Try
    End Sub

    Public Sub sbExcluir(ByVal p_Codigo As String)
        Try
            objRepositorio.sbExcluir(p_Codigo)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Abre a captura de recipientes e devolve o recipiente escolhido, ou Nothing quando a tela é
    ''' fechada sem captura.
    ''' </summary>
    Public Function sbCapturarRecipiente() As basCadastroRecipienteExtendido
        Try
            Using x As New frmCapturaRecipiente
                x.ShowDialog()
                Return x.objCapturado
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
