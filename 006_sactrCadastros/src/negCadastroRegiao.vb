''' <summary>
''' Negócio das regiões / localidades (ADATBCTR_LOCALID), sobre o repositório que a fábrica
''' escolhe pela configuração do banco, no modelo de negGRUPOCONTRATO.
''' </summary>
Public Class negCadastroRegiao

    Private objRepositorio As ICadastroRegiao

    ''' <summary>
    ''' Empresa e usuário não são guardados (como em negGRUPOCONTRATO); a tela lê os de Config.
    ''' </summary>
    Sub New(p_intEmpresa As Integer,
            p_strUsuario As String)
        Try
            ' Fabricar Repositorio
            objRepositorio = facCadastroRegiao.fnConstruir()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function fnConsulta01(ByVal p_intGrpempresa As Integer, ByVal p_intEmpresa As Integer) As List(Of basCadastroRegiao)
        Try
            Return objRepositorio.fnConsulta01(p_intGrpempresa, p_intEmpresa)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function fnConsulta(ByVal p_obj As basCadastroRegiao) As List(Of basCadastroRegiao)
        Try
            Return objRepositorio.fnConsulta(p_obj)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function fnConsultacomWhere(ByVal p_obj As basCadastroRegiao) As List(Of basCadastroRegiao)
        Try
            Return objRepositorio.fnConsultaComWhere(p_obj)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function fnHDR() As String
        Try
            Return objRepositorio.fnHdr
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Tenta alterar e só inclui quando a alteração falha com a mensagem iniciada por "23"
    ''' (nenhum registro), como negGRUPOCONTRATO.sbPersistir.
    ''' </summary>
    Public Sub sbPersistir(p_objEntrada As basCadastroRegiao)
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

    Public Sub sbAlterar(p_objEntrada As basCadastroRegiao)
        Try
            objRepositorio.sbAlterar(p_objEntrada)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub sbExcluir(ByVal p_GRPEmpresa As String, ByVal p_Empresa As String, ByVal p_Codigo As String)
        Try
            objRepositorio.sbExcluir(p_GRPEmpresa, p_Empresa, p_Codigo)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
End Class
