''' <summary>
''' Negócio dos turnos de pesagem (ADATBCTR_TURNOS_PESAGEM), sobre o repositório que a fábrica
''' escolhe pela configuração do banco, no modelo de negGRUPOCONTRATO.
''' </summary>
Public Class negADATBCTR_TURNOS_PESAGEM

    Private objRepositorio As IADATBCTR_TURNOS_PESAGEM

    ''' <summary>
    ''' Empresa e usuário não são guardados (como em negGRUPOCONTRATO); a tela lê os de Config.
    ''' </summary>
    Sub New(p_intEmpresa As Integer,
            p_strUsuario As String)
        Try
            ' Fabricar Repositorio
            objRepositorio = facADATBCTR_TURNOS_PESAGEM.fnConstruir()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function fnConsulta(ByVal p_obj As basADATBCTR_TURNOS_PESAGEM) As List(Of basADATBCTR_TURNOS_PESAGEM)
        Try
            Return objRepositorio.fnconsulta(p_obj)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function fnConsultacomWhere(ByVal p_obj As basADATBCTR_TURNOS_PESAGEM) As List(Of basADATBCTR_TURNOS_PESAGEM)
        Try
            Return objRepositorio.fnconsultacomwhere(p_obj)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function fnHDR() As String
        Try
            Return objRepositorio.fnHDR
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Tenta alterar e só inclui quando a alteração falha com a mensagem iniciada por "23"
    ''' (nenhum registro), como negGRUPOCONTRATO.sbPersistir.
    ''' </summary>
    Public Sub sbPersistir(p_objEntrada As basADATBCTR_TURNOS_PESAGEM)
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

    Public Sub sbAlterar(p_objEntrada As basADATBCTR_TURNOS_PESAGEM)
        Try
            objRepositorio.sbAlterar(p_objEntrada)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub sbExcluir(ByVal p_Codigo As Integer)
        Try
            objRepositorio.sbExcluir(p_Codigo)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
End Class
