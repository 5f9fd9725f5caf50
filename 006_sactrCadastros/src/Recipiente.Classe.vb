''' <summary>
''' Extends basCadastroRecipiente with seven extra string properties, REC_CODIGO through
''' MAT_PercIsen. They are plain get/set with no length cut or validation and start as Nothing.
''' fnConverterEmBasCadatroReciente builds a new plain basCadastroRecipiente by assigning the
''' inherited properties one by one from the object passed in. The seven extra fields are dropped,
''' and the instance the method is called on is not read at all. Any exception raised by an
''' inherited property during the copy is rethrown to the caller.
''' </summary>
Public Class basCadastroRecipienteExtendido
    Inherits sa_ctr_Cadastros.basCadastroRecipiente

    Dim strREC_CODIGO As String
    Dim strMAT_CodItem As String
    Dim strREC_DESCRICAO As String 'dados da tabela material
    Dim strMAT_Dispon As String
    Dim strMAT_QtdItAtu As String
    Dim strMAT_PrcItem As String
    Dim strMAT_PercIsen As String

    Public Function fnConverterEmBasCadatroReciente(p_ObjEntrada As basCadastroRecipienteExtendido) As basCadastroRecipiente
        Try
            Dim objResp As basCadastroRecipiente = New basCadastroRecipiente
            objResp.Codigo = p_ObjEntrada.Codigo
            objResp.Descricao = p_ObjEntrada.Descricao
            objResp.Capacidade_maxlt = p_ObjEntrada.Capacidade_maxlt
            objResp.Capacidade_maxkg = p_ObjEntrada.Capacidade_maxkg
            objResp.Capacidade_maxm3 = p_ObjEntrada.Capacidade_maxm3
            objResp.Altura = p_ObjEntrada.Altura
            objResp.Comprimento = p_ObjEntrada.Comprimento
            objResp.Largura = p_ObjEntrada.Largura
            objResp.Data_compra = p_ObjEntrada.Data_compra
            objResp.Codigo_barra = p_ObjEntrada.Codigo_barra
            objResp.Situacao = p_ObjEntrada.Situacao
            objResp.Estado_conserv = p_ObjEntrada.Estado_conserv
            objResp.Dtinc = p_ObjEntrada.Dtinc
            objResp.Hrinc = p_ObjEntrada.Hrinc
            objResp.Dtatu = p_ObjEntrada.Dtatu
            objResp.Usuario = p_ObjEntrada.Usuario
            objResp.Idcontrato = p_ObjEntrada.Idcontrato
            objResp.Idcoleta = p_ObjEntrada.Idcoleta
            objResp.Data_saida = p_ObjEntrada.Data_saida
            objResp.Data_retorno = p_ObjEntrada.Data_retorno
            objResp.Placa = p_ObjEntrada.Placa
            objResp.Motorista = p_ObjEntrada.Motorista
            objResp.Identificador = p_ObjEntrada.Identificador
            objResp.Tara = p_ObjEntrada.Tara

            Return objResp

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Property REC_CODIGO() As String
        Get
            Return strREC_CODIGO
        End Get
        Set(ByVal value As String)
            strREC_CODIGO = value
        End Set
    End Property

    Public Property MAT_CodItem() As String
        Get
            Return strMAT_CodItem
        End Get
        Set(ByVal value As String)
            strMAT_CodItem = value
        End Set
    End Property

    Public Property REC_DESCRICAO() As String
        Get
            Return strREC_DESCRICAO
        End Get
        Set(ByVal value As String)
            strREC_DESCRICAO = value
        End Set
    End Property

    Public Property MAT_Dispon() As String
        Get
            Return strMAT_Dispon
        End Get
        Set(ByVal value As String)
            strMAT_Dispon = value
        End Set
    End Property

    Public Property MAT_QtdItAtu() As String
        Get
            Return strMAT_QtdItAtu
        End Get
        Set(ByVal value As String)
            strMAT_QtdItAtu = value
        End Set
    End Property

    Public Property MAT_PrcItem() As String
        Get
            Return strMAT_PrcItem
        End Get
        Set(ByVal value As String)
            strMAT_PrcItem = value
        End Set
    End Property

    Public Property MAT_PercIsen() As String
        Get
            Return strMAT_PercIsen
        End Get
        Set(ByVal value As String)
            strMAT_PercIsen = value
        End Set
    End Property
End Class
