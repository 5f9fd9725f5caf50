' Holds a waste certificate as one header object and a list of data items, built either empty or
' from an XDocument whose root is CertificadoResiduos with Cabecalho and Dados/Dado children.
' Reading wraps the Cabecalho element and each Dado element alone in a new XDocument and passes
' them to the header and item constructors. Writing appends the fnToXml roots of the header and
' then of each item under a new CertificadoResiduos root. Clone chains the two, so a copy gets its
' own header and list.
Imports System.Xml
Imports System.Xml.Linq
Imports quasaRel.Impressao
Imports elvivik_Componentes

Imports elvivik_FuncoesGlobais.Enumeradores

''' -----------------------------------------------------------------------------
''' Project	 : quasaRel
''' Class	 : basCertificadoResiduos
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' Classe que representa a estrutura do Certificado de Residuos
''' </summary>
''' -----------------------------------------------------------------------------
Public Class basCertificadoResiduos

#Region "Objetos da Classe"

#Region " Variáveis de Objeto "

    ''' <summary>
    ''' fnToXml calls the header's fnToXml directly, so this must not be Nothing when the
    ''' certificate is written.
    ''' </summary>
    Private objCabecalho As basCabecalhoCertificadoResiduos
    ''' <summary>
    ''' Items in document order; each becomes one Dado under Dados when written.
    ''' </summary>
    Private objDados As List(Of basDadosCertificadoResiduos)

#End Region

#End Region

#Region "Construtores"

#Region " Construtor Padrão "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Construtor padrao, inicializa as variaveis de objeto
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Sub New()
        Try
            ' An empty header and an empty list let fnToXml on a fresh object produce
            ' CertificadoResiduos with the header's output and an empty Dados.
            Me.objCabecalho = New basCabecalhoCertificadoResiduos

            Me.objDados = New List(Of basDadosCertificadoResiduos)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region " Construtor que monta o conteúdo a partir do XML "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Construtor que monta o objeto na estrutura padrao passada como parametro
    ''' </summary>
    ''' <param name="p_xmlEntrada">Parametro contendo a estrutura padrao de Certificado de Residuos em XML</param>
    ''' -----------------------------------------------------------------------------
    Public Sub New(ByVal p_xmlEntrada As XDocument)
        Try
            ' Monta objeto atraves do XML
            Me.sbMontaPorXml(p_xmlEntrada)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#End Region

#Region "Metodos Privados"

#Region " Monta o objeto a partir do XML "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Rotina de montagem do objeto a partir do XML
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)
        Try

            ' Cabecalho elements directly under the CertificadoResiduos root become the root of a
            ' new XDocument. They already have a parent, so they are copied and the input is left
            ' unchanged. Under a root with another name, the query finds nothing and the header
            ' receives an empty document.
            Me.objCabecalho = New basCabecalhoCertificadoResiduos( _
                        New XDocument(From p_obj In p_xmlEntrada.<CertificadoResiduos>.<Cabecalho> _
                                            Select p_obj))

            Me.objDados = New List(Of basDadosCertificadoResiduos)

            Me.objCabecalho = New basCabecalhoCertificadoResiduos( _
                        New XDocument(From p_obj In p_xmlEntrada.<CertificadoResiduos>.<Cabecalho> _
                                            Select p_obj))

            ' Each pass reruns the Dado query and takes the element at index intConta, so items
            ' keep document order. With no Dado elements the upper bound is -1 and nothing is
            ' added.
            For intConta = 0 To p_xmlEntrada.<CertificadoResiduos>.<Dados>.<Dado>.Count - 1

                Me.objDados.Add(New basDadosCertificadoResiduos( _
                         New XDocument((From p_obj In p_xmlEntrada.<CertificadoResiduos>.<Dados>.<Dado> _
                                             Select p_obj)(intConta))))

            Next

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#End Region

#Region "Metodos Publicos"

#Region " Conversão em XML "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Formata o objeto em XML
    ''' </summary>
    ''' <returns>Objeto XML representando o objeto</returns>
    ''' -----------------------------------------------------------------------------
    Public Function fnToXml() As XDocument
        Try
            Dim objXml As XDocument

            'CABECALHO - 1
            objXml = New XDocument( _
                New XElement("CertificadoResiduos", "")) 'trecho do documento

            objXml.Elements("CertificadoResiduos").First.Add( _
                                                            (objCabecalho.fnToXml.Elements))

            ' Dados is written even when the list is empty, and always after the header elements.
            objXml.Elements("CertificadoResiduos").First.Add( _
                                                            New XElement("Dados", ""))

            For intConta = 0 To objDados.Count - 1

                ' Each item's root elements go under Dados in list order, giving the
                ' CertificadoResiduos/Dados/Dado path that sbMontaPorXml reads back.
                objXml.Elements("CertificadoResiduos").Elements("Dados").First.Add( _
                                                            (objDados(intConta).fnToXml.Elements))

            Next

            Return objXml
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region " Clonagem de objetos "

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Clone do objeto
    ''' </summary>
    ''' <returns>Retorna clone do objeto em questao</returns>
    ''' -----------------------------------------------------------------------------
    Public Function Clone() As basCertificadoResiduos
        Try
            ' A round trip through fnToXml and the XML constructor gives the copy a new header and
            ' a new list.
            Return New basCertificadoResiduos(fnToXml)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#End Region

#Region "Propriedades"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Cabecalho do Certificado de Residuos
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Property Cabecalho() As basCabecalhoCertificadoResiduos
        Get
            Return Me.objCabecalho
        End Get
        Set(ByVal Value As basCabecalhoCertificadoResiduos)
            Me.objCabecalho = Value
        End Set
    End Property

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Dados do Certificado de Residuos
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Property Dados() As List(Of basDadosCertificadoResiduos)
        Get
            ' Returns the live list, so changes made through it alter this certificate. The setter
            ' keeps the given reference as it is.
            Return Me.objDados
        End Get
        Set(ByVal Value As List(Of basDadosCertificadoResiduos))
            Me.objDados = Value
        End Set
    End Property

#End Region

End Class
