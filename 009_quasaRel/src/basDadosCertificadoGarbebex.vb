' Carries the text fields and two margin values of one certificate record, and converts them to
' and from an XDocument whose root is Dados. The XDocument constructor fills the fields through
' sbMontaPorXml, fnToXml writes them back out, and Clone chains the two to produce an independent
' copy. Because Clone depends on that round trip, every field must appear under the same element
' name in both sbMontaPorXml and fnToXml, or Clone will silently drop it.
Imports Impressao
Imports sa_glo_FuncoesGlobais.Globais

Public Class basDadosCertificadoGarbebex
    ''' <summary>
    ''' All certificate data is held as plain strings, including the day, month, year and quantity,
    ''' so no parsing or validation happens anywhere in this class.
    ''' </summary>
    Private strCliente, strEndereco, strCNPJ, strUnidade, strResiduos, strPeriodoInicial, strPeriodoFinal, strQuantidade, strDia, strMes, strAno, strDataRecebimento, strSubsNumeroNota As String
    ''' <summary>
    ''' These are the only numeric fields, and the only ones that go through conversion on read.
    ''' </summary>
    Private dblBordaSuperior, dblBordaEsquerda As Double
    ''' <summary>
    ''' Starts every string as "" and both margins at 0, so a record built this way never returns
    ''' Nothing from its string properties.
    ''' </summary>
    Public Sub New()
        Try
            strCliente = ""
            strEndereco = ""
            strCNPJ = ""
            strUnidade = ""
            strResiduos = ""
            strPeriodoInicial = ""
            strPeriodoFinal = ""
            strQuantidade = ""
            strDia = ""
            strMes = ""
            strAno = ""
            strDataRecebimento = ""
            strSubsNumeroNota = ""
            dblBordaEsquerda = 0
            dblBordaSuperior = 0
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' The fields are not defaulted first, so their values come only from the XML.
    ''' </summary>
    Public Sub New(ByVal p_xmlEntrada As XDocument)
        Try
            sbMontaPorXml(p_xmlEntrada)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Each line reads the Value of a child element of the root Dados. If an element is missing,
    ''' Value on the empty sequence gives Nothing rather than "", unlike the parameterless
    ''' constructor. If the root is not named Dados, every string field ends up Nothing.
    ''' </summary>
    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)
        Try
            strCliente = p_xmlEntrada.<Dados>.<Cliente>.Value
            strEndereco = p_xmlEntrada.<Dados>.<Endereco>.Value
            strCNPJ = p_xmlEntrada.<Dados>.<CNPJ>.Value
            strUnidade = p_xmlEntrada.<Dados>.<Unidade>.Value
            strResiduos = p_xmlEntrada.<Dados>.<Residuos>.Value
            strPeriodoInicial = p_xmlEntrada.<Dados>.<PeriodoInicial>.Value
            strPeriodoFinal = p_xmlEntrada.<Dados>.<PeriodoFinal>.Value
            strQuantidade = p_xmlEntrada.<Dados>.<Quantidade>.Value
            strDia = p_xmlEntrada.<Dados>.<Dia>.Value
            strMes = p_xmlEntrada.<Dados>.<Mes>.Value
            strAno = p_xmlEntrada.<Dados>.<Ano>.Value
            strDataRecebimento = p_xmlEntrada.<Dados>.<DataRecebimento>.Value
            strSubsNumeroNota = p_xmlEntrada.<Dados>.<SubsNumeroNota>.Value
            ' Unlike the strings, the margins are converted through fnToDbl, so what a missing or
            ' non-numeric element turns into depends on that function.
            dblBordaSuperior = fnToDbl(p_xmlEntrada.<Dados>.<BordaSuperior>.Value)
            dblBordaEsquerda = fnToDbl(p_xmlEntrada.<Dados>.<BordaEsquerda>.Value)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Builds a fresh Dados root and appends one child per field, in the same order and under the
    ''' same names that sbMontaPorXml reads. A Nothing string is embedded as an empty element, so it
    ''' reads back as "".
    ''' </summary>
    Public Function fnToXml() As XDocument
        Try
            Dim xmlSaida As New XDocument(<Dados></Dados>)
            xmlSaida.<Dados>.First.Add(<Cliente><%= strCliente %></Cliente>)
            xmlSaida.<Dados>.First.Add(<Endereco><%= strEndereco %></Endereco>)
            xmlSaida.<Dados>.First.Add(<CNPJ><%= strCNPJ %></CNPJ>)
            xmlSaida.<Dados>.First.Add(<Unidade><%= strUnidade %></Unidade>)
            xmlSaida.<Dados>.First.Add(<Residuos><%= strResiduos %></Residuos>)
            xmlSaida.<Dados>.First.Add(<PeriodoInicial><%= strPeriodoInicial %></PeriodoInicial>)
            xmlSaida.<Dados>.First.Add(<PeriodoFinal><%= strPeriodoFinal %></PeriodoFinal>)
            xmlSaida.<Dados>.First.Add(<Quantidade><%= strQuantidade %></Quantidade>)
            xmlSaida.<Dados>.First.Add(<Dia><%= strDia %></Dia>)
            xmlSaida.<Dados>.First.Add(<Mes><%= strMes %></Mes>)
            xmlSaida.<Dados>.First.Add(<Ano><%= strAno %></Ano>)
            xmlSaida.<Dados>.First.Add(<DataRecebimento><%= strDataRecebimento %></DataRecebimento>)
            xmlSaida.<Dados>.First.Add(<SubsNumeroNota><%= strSubsNumeroNota %></SubsNumeroNota>)
            ' The Double values are embedded directly and become element text, which sbMontaPorXml
            ' later reads back through fnToDbl.
            xmlSaida.<Dados>.First.Add(<BordaSuperior><%= dblBordaSuperior %></BordaSuperior>)
            xmlSaida.<Dados>.First.Add(<BordaEsquerda><%= dblBordaEsquerda %></BordaEsquerda>)
            Return xmlSaida
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Copies by serializing to XML and parsing the result, so the copy shares no state with this
    ''' instance. String fields that were Nothing come back as "" in the copy.
    ''' </summary>
    Public Function Clone() As basDadosCertificadoGarbebex
        Try
            Return New basDadosCertificadoGarbebex(fnToXml())
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' This and the following string properties store and return values unchanged. Setting Nothing
    ''' is accepted and later written as an empty element by fnToXml.
    ''' </summary>
    Public Property Cliente() As String
        Get
            Return strCliente
        End Get
        Set(ByVal value As String)
            strCliente = value
        End Set
    End Property
    Public Property Endereco() As String
        Get
            Return strEndereco
        End Get
        Set(ByVal value As String)
            strEndereco = value
        End Set
    End Property
    Public Property CNPJ() As String
        Get
            Return strCNPJ
        End Get
        Set(ByVal value As String)
            strCNPJ = value
        End Set
    End Property
    Public Property Unidade() As String
        Get
            Return strUnidade
        End Get
        Set(ByVal value As String)
            strUnidade = value
        End Set
    End Property
    Public Property Residuos() As String
        Get
            Return strResiduos
        End Get
        Set(ByVal value As String)
            strResiduos = value
        End Set
    End Property
    Public Property PeriodoInicial() As String
        Get
            Return strPeriodoInicial
        End Get
        Set(ByVal value As String)
            strPeriodoInicial = value
        End Set
    End Property
    Public Property PeriodoFinal() As String
        Get
            Return strPeriodoFinal
        End Get
        Set(ByVal value As String)
            strPeriodoFinal = value
        End Set
    End Property
    Public Property Quantidade() As String
        Get
            Return strQuantidade
        End Get
        Set(ByVal value As String)
            strQuantidade = value
        End Set
    End Property
    Public Property Dia() As String
        Get
            Return strDia
        End Get
        Set(ByVal value As String)
            strDia = value
        End Set
    End Property
    Public Property Mes() As String
        Get
            Return strMes
        End Get
        Set(ByVal value As String)
            strMes = value
        End Set
    End Property
    Public Property Ano() As String
        Get
            Return strAno
        End Get
        Set(ByVal value As String)
            strAno = value
        End Set
    End Property
    Public Property DataRecebimento() As String
        Get
            Return strDataRecebimento
        End Get
        Set(ByVal value As String)
            strDataRecebimento = value
        End Set
    End Property
    Public Property SubsNumeroNota() As String
        Get
            Return strSubsNumeroNota
        End Get
        Set(ByVal value As String)
            strSubsNumeroNota = value
        End Set
    End Property
    ''' <summary>
    ''' The margin properties accept any Double without range checks. fnToXml writes whatever value
    ''' is stored here.
    ''' </summary>
    Public Property BordaSuperior() As Double
        Get
            Return dblBordaSuperior
        End Get
        Set(ByVal value As Double)
            dblBordaSuperior = value
        End Set
    End Property
    Public Property BordaEsquerda() As Double
        Get
            Return dblBordaEsquerda
        End Get
        Set(ByVal value As Double)
            dblBordaEsquerda = value
        End Set
    End Property
End Class
