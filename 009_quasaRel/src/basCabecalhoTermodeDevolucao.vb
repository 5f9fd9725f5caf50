' Holds fifteen header strings and converts them to and from an XML document whose root is
' Cabecalho, with one child element per field. The parameterless constructor sets every field to
' an empty string. The XDocument constructor fills the fields through sbMontaPorXml instead.
' fnToXml writes the fields back under a fresh Cabecalho root, and Clone chains the two by
' serializing and re-reading. The element names written by fnToXml must match those read by
' sbMontaPorXml, or that round trip drops values.
Imports System.Xml.Linq
Imports System.Linq

Public Class basCabecalhoTermodeDevolucao

    ''' <summary>
    ''' Properties store whatever they are given with no checks, including Nothing. A field set to
    ''' Nothing serializes as an empty element such as &lt;infoCliente /&gt;, and Clone reads it
    ''' back as an empty string.
    ''' </summary>
    Private strDataPorExtenso As String

    Private strinfoCliente As String
    Private strinfoFantasia As String
    Private strinfoEnd As String
    Private strinfoBairro As String
    Private strinfoNumero As String
    Private strinfoContato As String
    Private strauxCliente As String
    Private strauxContato As String
    Private strinfoEmpresaRuaComplemento As String
    Private strinfoEmpresaBairroCidadeUfCEP As String
    Private strinfoEmpresaRazSocial As String
    Private strinfoEmpresaFone As String
    Private strinfoEmpresaEmail As String
    Private strauxInformacao As String

#Region " Construtor "

    ''' <summary>
    ''' Starts every field as an empty string rather than Nothing, so a fresh instance serializes as
    ''' fifteen empty child elements.
    ''' </summary>
    Public Sub New()
        Try
            strDataPorExtenso = ""
            strinfoCliente = ""
            strinfoFantasia = ""
            strinfoEnd = ""
            strinfoBairro = ""
            strinfoNumero = ""
            strinfoContato = ""
            strauxCliente = ""
            strauxContato = ""
            strinfoEmpresaRuaComplemento = ""
            strinfoEmpresaBairroCidadeUfCEP = ""
            strinfoEmpresaRazSocial = ""
            strinfoEmpresaFone = ""
            strinfoEmpresaEmail = ""
            strauxInformacao = ""
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Expects a document whose root element is Cabecalho, the same shape fnToXml produces. Any
    ''' exception from reading is passed on to the caller.
    ''' </summary>
    Public Sub New(ByVal p_xmlEntrada As XDocument)
        Try
            sbMontaPorXml(p_xmlEntrada)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region " Propriedades de String "

    Public Property DataPorExtenso() As String
        Get
            Return strDataPorExtenso
        End Get
        Set(ByVal value As String)
            strDataPorExtenso = value
        End Set
    End Property

    Public Property infoCliente() As String
        Get
            Return strinfoCliente
        End Get
        Set(ByVal value As String)
            strinfoCliente = value
        End Set
    End Property

    Public Property infoFantasia() As String
        Get
            Return strinfoFantasia
        End Get
        Set(ByVal value As String)
            strinfoFantasia = value
        End Set
    End Property

    Public Property infoEnd() As String
        Get
            Return strinfoEnd
        End Get
        Set(ByVal value As String)
            strinfoEnd = value
        End Set
    End Property

    Public Property infoBairro() As String
        Get
            Return strinfoBairro
        End Get
        Set(ByVal value As String)
            strinfoBairro = value
        End Set
    End Property

    Public Property infoNumero() As String
        Get
            Return strinfoNumero
        End Get
        Set(ByVal value As String)
            strinfoNumero = value
        End Set
    End Property


    Public Property infoContato() As String
        Get
            Return strinfoContato
        End Get
        Set(ByVal value As String)
            strinfoContato = value
        End Set
    End Property

    Public Property auxCliente() As String
        Get
            Return strauxCliente
        End Get
        Set(ByVal value As String)
            strauxCliente = value
        End Set
    End Property

    Public Property auxContato() As String
        Get
            Return strauxContato
        End Get
        Set(ByVal value As String)
            strauxContato = value
        End Set
    End Property

    Public Property infoEmpresaRuaComplemento() As String
        Get
            Return strinfoEmpresaRuaComplemento
        End Get
        Set(ByVal value As String)
            strinfoEmpresaRuaComplemento = value
        End Set
    End Property

    Public Property infoEmpresaBairroCidadeUfCEP() As String
        Get
            Return strinfoEmpresaBairroCidadeUfCEP
        End Get
        Set(ByVal value As String)
            strinfoEmpresaBairroCidadeUfCEP = value
        End Set
    End Property

    Public Property infoEmpresaRazSocial() As String
        Get
            Return strinfoEmpresaRazSocial
        End Get
        Set(ByVal value As String)
            strinfoEmpresaRazSocial = value
        End Set
    End Property

    Public Property infoEmpresaFone() As String
        Get
            Return strinfoEmpresaFone
        End Get
        Set(ByVal value As String)
            strinfoEmpresaFone = value
        End Set
    End Property

    Public Property infoEmpresaEmail() As String
        Get
            Return strinfoEmpresaEmail
        End Get
        Set(ByVal value As String)
            strinfoEmpresaEmail = value
        End Set
    End Property

    Public Property auxInformacao() As String
        Get
            Return strauxInformacao
        End Get
        Set(ByVal value As String)
            strauxInformacao = value
        End Set
    End Property

#End Region

#Region " Propriedade dos Objetos "

#End Region

    ''' <summary>
    ''' Each field takes the text of the first child with that name under the root Cabecalho.
    ''' Through the VB Value extension on a sequence, a missing child, or a root with another name,
    ''' yields Nothing instead of an empty string. Children with other names are ignored.
    ''' </summary>
    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)
        Try

            With p_xmlEntrada
                ' Example: for <Cabecalho><DataPorExtenso>abc</DataPorExtenso></Cabecalho> this
                ' field becomes abc, and the other fourteen fields become Nothing.
                strDataPorExtenso = .Elements("Cabecalho").Elements("DataPorExtenso").Value
                strinfoCliente = .Elements("Cabecalho").Elements("infoCliente").Value
                strinfoFantasia = .Elements("Cabecalho").Elements("infoFantasia").Value
                strinfoEnd = .Elements("Cabecalho").Elements("infoEnd").Value
                strinfoBairro = .Elements("Cabecalho").Elements("infoBairro").Value
                strinfoNumero = .Elements("Cabecalho").Elements("infoNumero").Value
                strinfoContato = .Elements("Cabecalho").Elements("infoContato").Value
                strauxCliente = .Elements("Cabecalho").Elements("auxCliente").Value
                strauxContato = .Elements("Cabecalho").Elements("auxContato").Value
                strinfoEmpresaRuaComplemento = .Elements("Cabecalho").Elements("infoEmpresaRuaComplemento").Value
                strinfoEmpresaBairroCidadeUfCEP = .Elements("Cabecalho").Elements("infoEmpresaBairroCidadeUfCEP").Value
                strinfoEmpresaRazSocial = .Elements("Cabecalho").Elements("infoEmpresaRazSocial").Value
                strinfoEmpresaFone = .Elements("Cabecalho").Elements("infoEmpresaFone").Value
                strinfoEmpresaEmail = .Elements("Cabecalho").Elements("infoEmpresaEmail").Value
                strauxInformacao = .Elements("Cabecalho").Elements("auxInformacao").Value
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Child order follows the field declarations. sbMontaPorXml looks each child up by name, so
    ''' reordering these lines does not affect reading.
    ''' </summary>
    Public Function fnToXml() As XDocument
        Try

            ' The root gets empty-string content so that each Add below appends a child to it.
            ' First selects that single root on every line.
            Dim docRetorno As New XDocument(New Object() { _
                    New XElement("Cabecalho", "") _
                })

            docRetorno.Elements("Cabecalho").First.Add(New XElement("DataPorExtenso", strDataPorExtenso))
            docRetorno.Elements("Cabecalho").First.Add(New XElement("infoCliente", strinfoCliente))
            docRetorno.Elements("Cabecalho").First.Add(New XElement("infoFantasia", strinfoFantasia))
            docRetorno.Elements("Cabecalho").First.Add(New XElement("infoEnd", strinfoEnd))
            docRetorno.Elements("Cabecalho").First.Add(New XElement("infoBairro", strinfoBairro))
            docRetorno.Elements("Cabecalho").First.Add(New XElement("infoNumero", strinfoNumero))
            docRetorno.Elements("Cabecalho").First.Add(New XElement("infoContato", strinfoContato))
            docRetorno.Elements("Cabecalho").First.Add(New XElement("auxCliente", strauxCliente))
            docRetorno.Elements("Cabecalho").First.Add(New XElement("auxContato", strauxContato))
            docRetorno.Elements("Cabecalho").First.Add(New XElement("infoEmpresaRuaComplemento", strinfoEmpresaRuaComplemento))
            docRetorno.Elements("Cabecalho").First.Add(New XElement("infoEmpresaBairroCidadeUfCEP", strinfoEmpresaBairroCidadeUfCEP))
            docRetorno.Elements("Cabecalho").First.Add(New XElement("infoEmpresaRazSocial", strinfoEmpresaRazSocial))
            docRetorno.Elements("Cabecalho").First.Add(New XElement("infoEmpresaFone", strinfoEmpresaFone))
            docRetorno.Elements("Cabecalho").First.Add(New XElement("infoEmpresaEmail", strinfoEmpresaEmail))
            docRetorno.Elements("Cabecalho").First.Add(New XElement("auxInformacao", strauxInformacao))


            Return docRetorno
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Copies by round-tripping through fnToXml and the XDocument constructor. A field added to the
    ''' class must be written in fnToXml and read in sbMontaPorXml, or the clone loses it.
    ''' </summary>
    Public Function Clone() As basCabecalhoTermodeDevolucao
        Try
            Return New basCabecalhoTermodeDevolucao(Me.fnToXml)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
