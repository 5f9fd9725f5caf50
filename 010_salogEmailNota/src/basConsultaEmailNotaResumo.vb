Imports System
Imports System.Xml.Linq

''' <summary>
''' Read-only summary view exposing the stored values unformatted. Fields can only be filled from
''' XML or from a basConsultaEmailNota.
''' </summary>
Public Class basConsultaEmailNotaResumo
    Inherits absConsultaEmailNota

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal p_xmlEntrada As XDocument)
        MyBase.New(p_xmlEntrada)
    End Sub

    ''' <summary>
    ''' Copies all sixteen fields from the screen view by going through its XML.
    ''' </summary>
    Public Sub New(ByVal p_objConsultaEmailNota As basConsultaEmailNota)
        MyBase.New(p_objConsultaEmailNota.fnToXml)
    End Sub

    ''' <summary>
    ''' Copies by serializing to XML and reading back.
    ''' </summary>
    Public Function Clone() As basConsultaEmailNotaResumo
        '--> Gera uma nova instância desta classe com as mesmas informações.
        Try
            Return New basConsultaEmailNotaResumo(Me.fnToXml)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public ReadOnly Property Cliente() As String
        '--> Este método pertence à propriedade cliente
        Get
            Return strCliente
        End Get
    End Property

    Public ReadOnly Property Numnota() As String
        '--> Este método pertence à propriedade numnota
        Get
            Return strNumnota
        End Get
    End Property

    Public ReadOnly Property Rps() As String
        '--> Este método pertence à propriedade rps
        Get
            Return strRps
        End Get
    End Property

    Public ReadOnly Property Dtemissao() As String
        '--> Este método pertence à propriedade dtemissao
        Get
            Return strDtemissao
        End Get
    End Property

    ''' <summary>
    ''' Raw Double, unlike the formatted string returned by basConsultaEmailNota.Valor.
    ''' </summary>
    Public ReadOnly Property Valor() As Double
        '--> Este método pertence à propriedade valor
        Get
            Return dblValor
        End Get
    End Property

    Public ReadOnly Property Valorliquido() As Double
        '--> Este método pertence à propriedade valorliquido
        Get
            Return dblValorliquido
        End Get
    End Property

    Public ReadOnly Property Dtvenc() As String
        '--> Este método pertence à propriedade dtvenc
        Get
            Return strDtvenc
        End Get
    End Property

    Public ReadOnly Property Dtprorr() As String
        '--> Este método pertence à propriedade dtprorr
        Get
            Return strDtprorr
        End Get
    End Property

    ''' <summary>
    ''' Raw status, which may be blank. basConsultaEmailNota.Enviado shows "Não" in that case.
    ''' </summary>
    Public ReadOnly Property Emailenviado() As String
        '--> Este método pertence à propriedade emailenviado
        Get
            Return strEmailenviado
        End Get
    End Property

    Public ReadOnly Property Datadeenvio() As String
        '--> Este método pertence à propriedade datadeenvio
        Get
            Return strDatadeenvio
        End Get
    End Property

    Public ReadOnly Property Horadeenvio() As String
        '--> Este método pertence à propriedade horadeenvio
        Get
            Return strHoradeenvio
        End Get
    End Property

    Public ReadOnly Property Banco() As String
        '--> Este método pertence à propriedade banco
        Get
            Return strBanco
        End Get
    End Property

    Public ReadOnly Property Idtitulo() As Integer
        '--> Este método pertence à propriedade idtitulo
        Get
            Return intIdtitulo
        End Get
    End Property

    Public ReadOnly Property Idbanco() As Integer
        '--> Este método pertence à propriedade idbanco
        Get
            Return intIdbanco
        End Get
    End Property

    Public ReadOnly Property Documento() As String
        '--> Este método pertence à propriedade documento
        Get
            Return strDocumento
        End Get
    End Property

    Public ReadOnly Property Codcliente() As String
        '--> Este método pertence à propriedade codcliente
        Get
            Return strCodcliente
        End Get
    End Property


End Class
