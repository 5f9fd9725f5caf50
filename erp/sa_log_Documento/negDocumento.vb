''' <summary>
''' Documentos (TBDOC e tabelas filhas): consulta de um documento completo e inclusão de um documento novo.
''' </summary>
Public Class negDocumento
    Private objRepositorio As IDocumento
    Private intEmpresa As Integer
    Private strUsuario As String

    Public Sub New(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String)
        Try
            intEmpresa = p_intEmpresa
            strUsuario = p_strUsuario
            objRepositorio = facDocumento.fnConstruir()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub Dispose()
        Try
            If objRepositorio IsNot Nothing Then objRepositorio.Dispose()
            objRepositorio = Nothing
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' O documento com itens, nota e NF-e; Nothing quando não existe.
    ''' </summary>
    Public Function fnConsultaDocumentoCompleto(ByVal p_intEmpresa As Integer, ByVal p_intSeq As Integer) As basDocumentoExtendido
        Try
            Return objRepositorio.fnConsultaDocumentoCompleto(p_intEmpresa, p_intSeq)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Inclui o documento com um número (SEQ) novo, numera os itens a partir de 1 e devolve o número.
    ''' </summary>
    Public Function fnInsereDoc(ByVal p_objDocumento As basDocumentoExtendido, Optional ByVal p_strModelo As String = "NFCE") As Integer
        Try
            If p_objDocumento.Empresa = 0 Then p_objDocumento.Empresa = intEmpresa
            Return objRepositorio.fnInsereDoc(p_objDocumento, p_strModelo)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
