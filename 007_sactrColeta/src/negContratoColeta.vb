''' <summary>
''' Negócio dos pontos de coleta do contrato (ADATBCTR_COLETA), sobre o repositório que
''' facContratoColeta escolhe pela configuração do banco, no modelo de negColetaItems.
''' </summary>
Public Class negContratoColeta

    Private objRepositorio As IContratoColeta

    Public Sub New(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String)
        Try
            objRepositorio = facContratoColeta.fnConstruir()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function fnConsultaExtendida(ByVal p_intIdcontrato As Integer) As List(Of basContratoColeta)
        Try
            Return objRepositorio.fnConsultaExtendida(p_intIdcontrato)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function fnConsultaExtendidaIDENTIFICADOR(ByVal p_intIdcontrato As Integer, ByVal p_strIdentContrato As String) As List(Of basContratoColeta)
        Try
            Return objRepositorio.fnConsultaExtendidaIDENTIFICADOR(p_intIdcontrato, p_strIdentContrato)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function fnConsultaExtendidaPontoColeta(ByVal p_intIdcontrato As Integer, ByVal p_strPontoColeta As String) As List(Of basContratoColeta)
        Try
            Return objRepositorio.fnConsultaExtendidaPontoColeta(p_intIdcontrato, p_strPontoColeta)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function fnHDR() As String
        Try
            Return objRepositorio.fnhdr
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Altera; só inclui quando a alteração falha com a mensagem iniciada por "23" (nenhum
    ''' registro), como negColetaItems.sbPersistir.
    ''' </summary>
    Public Sub sbPersistir(ByVal p_objEntrada As basContratoColeta)
        Try
            Call objRepositorio.sbAlterar(p_objEntrada)
        Catch ex As Exception
            If ex.Message.Length >= 3 AndAlso ex.Message.Substring(0, 2) = "23" Then
                Call objRepositorio.sbInserir(p_objEntrada)
            Else
                Throw ex
            End If
        End Try
    End Sub

End Class
