''' <summary>
''' Read-only counterpart of basNfProdutos over the same five inherited fields. It is filled only
''' through its constructors: empty, from an NfProdutos XDocument, or from a basNfProdutos
''' serialised with fnToXml and read back. No setters exist, so once built its values cannot change,
''' and Clone returns a new instance rebuilt from the same XML.
''' </summary>
Public Class basNfProdutosResumo
    Inherits absNfProdutos

    Public Sub New()

        MyBase.New()

    End Sub

    Public Sub New(ByVal p_xmlEntrada As XDocument)

        MyBase.New(p_xmlEntrada)

    End Sub

    Public Sub New(ByVal p_objNfProdutos As basNfProdutos)

        MyBase.New(p_objNfProdutos.fnToXml)

    End Sub

    Public Function Clone() As basNfProdutosResumo

        Try
            Return New basNfProdutosResumo(Me.fnToXml)
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public ReadOnly Property Tributavel As String
        Get
            Return strTributavel
        End Get
    End Property


    Public ReadOnly Property Discriminacao As String
        Get
            Return strDiscriminacao
        End Get
    End Property


    Public ReadOnly Property Qtdmat As String
        Get
            Return strQtdmat
        End Get
    End Property


    Public ReadOnly Property Valunit As String
        Get
            Return strValunit
        End Get
    End Property


    Public ReadOnly Property Valtotal As String
        Get
            Return strValtotal
        End Get
    End Property

End Class
