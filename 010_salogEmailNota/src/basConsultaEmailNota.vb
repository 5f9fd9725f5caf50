Imports System
Imports System.Xml.Linq

''' <summary>
''' Screen view: the date getters and amount getters return formatted text, while their setters
''' store the raw value given, so a getter's output is not guaranteed to be accepted back by its
''' setter.
''' </summary>
Public Class basConsultaEmailNota
    Inherits absConsultaEmailNota

    Public Sub New()

        MyBase.New()

    End Sub

    Public Sub New(ByVal p_xmlEntrada As XDocument)

        MyBase.New(p_xmlEntrada)

    End Sub

    ''' <summary>
    ''' Copies all sixteen fields from the summary view by going through its XML.
    ''' </summary>
    Public Sub New(ByVal p_objConsultaEmailNotaResumo As basConsultaEmailNotaResumo)

        MyBase.New(p_objConsultaEmailNotaResumo.fnToXml)

    End Sub

    ''' <summary>
    ''' Copies by serializing to XML and reading back, so amounts and ids pass through the same
    ''' conversions as any loaded record.
    ''' </summary>
    Public Function Clone() As basConsultaEmailNota
        '--> Gera uma nova instância desta classe com as mesmas informações.
        Try
            Return New basConsultaEmailNota(Me.fnToXml)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Property Cliente() As String
        '--> Este método pertence à proriedade Cliente
        Get
            Return strCliente
        End Get
        Set(ByVal Value As String)
            strCliente = Value
        End Set
    End Property

    Public Property Nota() As String
        '--> Este método pertence à proriedade Nota
        Get
            Return strNumnota
        End Get
        Set(ByVal Value As String)
            strNumnota = Value
        End Set
    End Property

    Public Property RPS() As String
        '--> Este método pertence à proriedade RPS
        Get
            Return strRps
        End Get
        Set(ByVal Value As String)
            strRps = Value
        End Set
    End Property

    Public Property Documento() As String
        '--> Este método pertence à proriedade Documento
        Get
            Return strDocumento
        End Get
        Set(ByVal Value As String)
            strDocumento = Value
        End Set
    End Property

    Public Property DtEmissao() As String
        '--> Este método pertence à proriedade Emissão
        Get
            ' The field keeps the raw date text; only the displayed value goes through
            ' fnConverterData.
            Return CStr(sa_glo_FuncoesGlobais.Globais.fnConverterData(strDtemissao))
        End Get
        Set(ByVal Value As String)
            strDtemissao = Value
        End Set
    End Property

    Public Property Valor() As String
        '--> Este método pertence à proriedade Valor
        Get
            Return sa_glo_FuncoesGlobais.Globais.fnFormataValorMonetario(dblValor, 2, True, False)
        End Get
        Set(ByVal Value As String)
            ' CDbl parses with the current culture and throws InvalidCastException on text it
            ' cannot read.
            dblValor = CDbl(Value)
        End Set
    End Property

    Public Property ValLiquido() As String
        '--> Este método pertence à proriedade Valor Liquido
        Get
            Return sa_glo_FuncoesGlobais.Globais.fnFormataValorMonetario(dblValorliquido, 2, True, False)
        End Get
        Set(ByVal Value As String)
            dblValorliquido = CDbl(Value)
        End Set
    End Property

    Public Property Enviado() As String
        '--> Este método pertence à proriedade Enviado
        Get
            ' Blank or whitespace-only status shows as "Não". A Nothing field, as after loading
            ' XML without an Emailenviado element, also shows as "Não".
            If strEmailenviado Is Nothing OrElse strEmailenviado.Trim() = "" Then
                Return "Não"
            Else
                Return strEmailenviado
            End If
        End Get
        Set(ByVal Value As String)
            strEmailenviado = Value
        End Set
    End Property

    Public Property Vencimento() As String
        '--> Este método pertence à proriedade Vencimento
        Get
            Return CStr(sa_glo_FuncoesGlobais.Globais.fnConverterData(strDtvenc))
        End Get
        Set(ByVal Value As String)
            strDtvenc = Value
        End Set
    End Property

    Public Property Prorrogação() As String
        '--> Este método pertence à proriedade Prorogação
        Get
            Return CStr(sa_glo_FuncoesGlobais.Globais.fnConverterData(strDtprorr))
        End Get
        Set(ByVal Value As String)
            strDtprorr = Value
        End Set
    End Property

    Public Property Data() As String
        '--> Este método pertence à proriedade Data de Envio
        Get
            Return strDatadeenvio
        End Get
        Set(ByVal Value As String)
            strDatadeenvio = Value
        End Set
    End Property

    Public Property Hora() As String
        '--> Este método pertence à proriedade Hora de Envio
        Get
            Return strHoradeenvio
        End Get
        Set(ByVal Value As String)
            strHoradeenvio = Value
        End Set
    End Property

    Public Property Banco() As String
        '--> Este método pertence à proriedade Banco
        Get
            Return strBanco
        End Get
        Set(ByVal Value As String)
            strBanco = Value
        End Set
    End Property

    Public Property IdTitulo() As Integer
        '--> Este método pertence à proriedade IdTitulo
        Get
            Return intIdtitulo
        End Get
        Set(ByVal Value As Integer)
            intIdtitulo = Value
        End Set
    End Property

    Public Property IdBanco() As Integer
        '--> Este método pertence à proriedade IdBanco
        Get
            Return intIdbanco
        End Get
        Set(ByVal Value As Integer)
            intIdbanco = Value
        End Set
    End Property

    Public Property CodCliente() As String
        '--> Este método pertence à proriedade CodCliente
        Get
            Return strCodcliente
        End Get
        Set(ByVal Value As String)
            strCodcliente = Value
        End Set
    End Property
End Class
