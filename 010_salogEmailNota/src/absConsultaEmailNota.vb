' Holds one invoice email record as sixteen protected fields and converts it to and from an
' XDocument whose root is ConsultaEmailNota with one child element per field. The XML constructor
' fills the fields through sbMontaPorXml, while fnToXml writes them back under the same element
' names, so a fnToXml result fed to the XML constructor yields a copy. Derived classes expose the
' fields and use this round trip to clone and to convert between each other.
Imports System.Xml
Imports System.Xml.Linq
Imports System.Collections.Generic

Public MustInherit Class absConsultaEmailNota
    
    'local variable(s) to hold property value(s)
    Protected strCliente As String        'local copy
    Protected strNumnota As String        'local copy
    Protected strRps As String        'local copy
    Protected strDtemissao As String        'local copy
    Protected dblValor As Double        'local copy
    Protected dblValorliquido As Double        'local copy
    Protected strDtvenc As String        'local copy
    Protected strDtprorr As String        'local copy
    Protected strEmailenviado As String        'local copy
    Protected strDatadeenvio As String        'local copy
    Protected strHoradeenvio As String        'local copy
    Protected strBanco As String        'local copy
    Protected intIdtitulo As Integer        'local copy
    Protected intIdbanco As Integer        'local copy
    Protected strDocumento As String        'local copy
    Protected strCodcliente As String        'local copy

    ''' <summary>
    ''' Shared list of sixteen names in the same order as the fields; Definicoes returns this one
    ''' instance, so a caller that changes it changes it for every user.
    ''' </summary>
    Private Shared strDefinicoes As List(Of String) = (New String() {"Cliente", "NumNota", "RPS", "DtEmissao", "Valor", _
                                                                     "ValorLiquido", "DtVenc", "DtProrr", "EmailEnviado", "DataDeEnvio", _
                                                                     "HoraDeEnvio", "Banco", "IdTitulo", "IdBanco", "Documento", _
                                                                     "CodCliente"}).ToList

    ''' <summary>
    ''' Starts every string as "" and every number as 0, so fnToXml on a new object writes empty
    ''' elements and zeros.
    ''' </summary>
    Public Sub New()

        Try
            strCliente = ""
            strNumnota = ""
            strRps = ""
            strDtemissao = ""
            dblValor = 0
            dblValorliquido = 0
            strDtvenc = ""
            strDtprorr = ""
            strEmailenviado = ""
            strDatadeenvio = ""
            strHoradeenvio = ""
            strBanco = ""
            intIdtitulo = 0
            intIdbanco = 0
            strDocumento = ""
            strCodcliente = ""

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Fields are set only from the XML; a field whose element is absent is not initialised to ""
    ''' here.
    ''' </summary>
    Public Sub New(ByVal p_xmlEntrada As XDocument)

        Try
            '--> Monta objeto a partir dos dados do XML
            sbMontaPorXml(p_xmlEntrada)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Element names here must match those read in sbMontaPorXml, or values are lost on a round
    ''' trip.
    ''' </summary>
    Public Function fnToXml() As XDocument
        Try
            '--> Gera o objeto xml com as informações deste objeto.
            Dim xmlGerado As New XDocument( _
                New XElement("ConsultaEmailNota", _
                    ""))

            ' Each Add appends to the root, so the order of these calls fixes the order of the
            ' child elements.
            xmlGerado.Elements("ConsultaEmailNota").First().Add( _
                New XElement("Cliente", strCliente))
            xmlGerado.Elements("ConsultaEmailNota").First().Add( _
                New XElement("Numnota", strNumnota))
            xmlGerado.Elements("ConsultaEmailNota").First().Add( _
                New XElement("Rps", strRps))
            xmlGerado.Elements("ConsultaEmailNota").First().Add( _
                New XElement("Dtemissao", strDtemissao))
            xmlGerado.Elements("ConsultaEmailNota").First().Add( _
                New XElement("Valor", dblValor))
            xmlGerado.Elements("ConsultaEmailNota").First().Add( _
                New XElement("Valorliquido", dblValorliquido))
            xmlGerado.Elements("ConsultaEmailNota").First().Add( _
                New XElement("Dtvenc", strDtvenc))
            xmlGerado.Elements("ConsultaEmailNota").First().Add( _
                New XElement("Dtprorr", strDtprorr))
            xmlGerado.Elements("ConsultaEmailNota").First().Add( _
                New XElement("Emailenviado", strEmailenviado))
            xmlGerado.Elements("ConsultaEmailNota").First().Add( _
                New XElement("Datadeenvio", strDatadeenvio))
            xmlGerado.Elements("ConsultaEmailNota").First().Add( _
                New XElement("Horadeenvio", strHoradeenvio))
            xmlGerado.Elements("ConsultaEmailNota").First().Add( _
                New XElement("Banco", strBanco))
            xmlGerado.Elements("ConsultaEmailNota").First().Add( _
                New XElement("Idtitulo", intIdtitulo))
            xmlGerado.Elements("ConsultaEmailNota").First().Add( _
                New XElement("Idbanco", intIdbanco))
            xmlGerado.Elements("ConsultaEmailNota").First().Add( _
                New XElement("Documento", strDocumento))
            xmlGerado.Elements("ConsultaEmailNota").First().Add( _
                New XElement("Codcliente", strCodcliente))

            Return xmlGerado
            
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The &lt;ConsultaEmailNota&gt;.&lt;Cliente&gt; axis reads the root's child; .Value on an
    ''' empty sequence gives Nothing, so a missing string element leaves that field Nothing rather
    ''' than "".
    ''' </summary>
    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)
        Try
            ' A Nothing field written by fnToXml becomes an empty element, so after a round trip
            ' it reads back as "".
            strCliente = p_xmlEntrada.<ConsultaEmailNota>.<Cliente>.Value
            strNumnota = p_xmlEntrada.<ConsultaEmailNota>.<Numnota>.Value
            strRps = p_xmlEntrada.<ConsultaEmailNota>.<Rps>.Value
            strDtemissao = p_xmlEntrada.<ConsultaEmailNota>.<Dtemissao>.Value
            ' Numeric text is converted by the shared fnToDbl helper rather than parsed here.
            dblValor = sa_glo_FuncoesGlobais.Globais.fnToDbl(p_xmlEntrada.<ConsultaEmailNota>.<Valor>.Value)
            dblValorliquido = sa_glo_FuncoesGlobais.Globais.fnToDbl(p_xmlEntrada.<ConsultaEmailNota>.<Valorliquido>.Value)
            strDtvenc = p_xmlEntrada.<ConsultaEmailNota>.<Dtvenc>.Value
            strDtprorr = p_xmlEntrada.<ConsultaEmailNota>.<Dtprorr>.Value
            strEmailenviado = p_xmlEntrada.<ConsultaEmailNota>.<Emailenviado>.Value
            strDatadeenvio = p_xmlEntrada.<ConsultaEmailNota>.<Datadeenvio>.Value
            strHoradeenvio = p_xmlEntrada.<ConsultaEmailNota>.<Horadeenvio>.Value
            strBanco = p_xmlEntrada.<ConsultaEmailNota>.<Banco>.Value
            ' CInt rounds to the nearest integer with ties to even, so 2.5 gives 2 and 3.5 gives
            ' 4; values outside the Integer range raise an OverflowException.
            intIdtitulo = CInt(sa_glo_FuncoesGlobais.Globais.fnToDbl(p_xmlEntrada.<ConsultaEmailNota>.<Idtitulo>.Value))
            intIdbanco = CInt(sa_glo_FuncoesGlobais.Globais.fnToDbl(p_xmlEntrada.<ConsultaEmailNota>.<Idbanco>.Value))
            strDocumento = p_xmlEntrada.<ConsultaEmailNota>.<Documento>.Value
            strCodcliente = p_xmlEntrada.<ConsultaEmailNota>.<Codcliente>.Value
            
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Shared ReadOnly Property Definicoes() As List(Of String)
        Get
            ' Hands out the shared list itself, not a copy.
            Return strDefinicoes
        End Get

    End Property
End Class
