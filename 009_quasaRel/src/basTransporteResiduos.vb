' Combines one header object with a list of data items and converts them to and from an XML tree
' rooted at TransporteResiduos. That tree has a Cabecalho child and a Dados child with one Dado
' element per item. sbMontaPorXml hands each part to its own class wrapped in a separate
' XDocument. fnToXml asks each part for its XML and attaches the resulting elements under the
' matching parent, and Clone relies on that round trip. The header class here holds no data: it
' ignores its input and returns an empty Cabecalho.
Imports System.Xml.Linq
Imports System.Collections.Generic
Imports System.Linq

Public Class basTransporteResiduos

    Private objCabecalho As basCabecalhoTransporteResiduos
    Private objDados As List(Of basDadosTransporteResiduos)

#Region " Construtor "

    Public Sub New()
        Try
            objCabecalho = New basCabecalhoTransporteResiduos
            objDados = New List(Of basDadosTransporteResiduos)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub New(ByVal p_xmlEntrada As XDocument)
        Try
            sbMontaPorXml(p_xmlEntrada)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region " Propriedades de String "

#End Region

#Region " Propriedade dos Objetos "

    Public Property Cabecalho() As basCabecalhoTransporteResiduos
        Get
            Return objCabecalho
        End Get
        Set(ByVal value As basCabecalhoTransporteResiduos)
            objCabecalho = value
        End Set
    End Property

    Public Property Dados() As List(Of basDadosTransporteResiduos)
        Get
            Return objDados
        End Get
        Set(ByVal value As List(Of basDadosTransporteResiduos))
            objDados = value
        End Set
    End Property

#End Region

    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)
        Try

            With p_xmlEntrada
                '
                '   ** Obj Cabecalho
                '
                objCabecalho = New basCabecalhoTransporteResiduos(New XDocument(.Elements("TransporteResiduos").Elements("Cabecalho")))
                ' The list is created even when the input has no Dado elements, so Dados ends up
                ' empty rather than Nothing after loading.
                objDados = New List(Of basDadosTransporteResiduos)
                '
                '   ** Lista Dados
                '
                objCabecalho = New basCabecalhoTransporteResiduos(New XDocument(.Elements("TransporteResiduos").Elements("Cabecalho")))
                ' The upper bound is evaluated once, and with no TransporteResiduos root the count
                ' is zero and no items are added. Each Dado is wrapped in a document of its own,
                ' so the item class sees that Dado as its root. Indexing the sequence walks it
                ' again from the start on each pass.
                For intCont As Integer = 0 To p_xmlEntrada.Elements("TransporteResiduos").Elements("Dados").Elements("Dado").Count - 1
                    objDados.Add(New basDadosTransporteResiduos(New XDocument(p_xmlEntrada.Elements("TransporteResiduos").Elements("Dados").Elements("Dado")(intCont))))
                Next
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function fnToXml() As XDocument
        Try

            Dim docRetorno As New XDocument(New Object() { _
                    New XElement("TransporteResiduos", "") _
                })
            '
            ' informação do cabecalho
            '   
            docRetorno.Elements("TransporteResiduos").First.Add(objCabecalho.fnToXml.Elements)
            '
            ' informações dos produtos
            '
            docRetorno.Elements("TransporteResiduos").First.Add(New XElement("Dados", ""))
            ' Each item's document root is appended under Dados. Reading back looks only for
            ' elements named Dado, so items keep their data through Clone only if their fnToXml
            ' produces that root name.
            For intCont As Integer = 0 To objDados.Count - 1
                docRetorno.Elements("TransporteResiduos").Elements("Dados").First.Add(objDados(intCont).fnToXml.Elements)
            Next
            Return docRetorno
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function Clone() As basTransporteResiduos
        Try
            Return New basTransporteResiduos(Me.fnToXml)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class

Public Class basCabecalhoTransporteResiduos

#Region " Construtor "

    ''' <summary>
    ''' The header has no fields, so there is nothing to initialize.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(ByVal p_xmlEntrada As XDocument)
        Try
            sbMontaPorXml(p_xmlEntrada)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Reads nothing, so the document passed to the constructor has no effect on the instance.
    ''' </summary>
    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)
    End Sub

    ''' <summary>
    ''' Returns a new document with an empty Cabecalho root every time. The outer fnToXml nests that
    ''' root under TransporteResiduos.
    ''' </summary>
    Public Function fnToXml() As XDocument
        Try

            Return New XDocument(New Object() { _
                    New XElement("Cabecalho", "") _
                })
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function Clone() As basCabecalhoTransporteResiduos
        Try
            Return New basCabecalhoTransporteResiduos(Me.fnToXml)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
