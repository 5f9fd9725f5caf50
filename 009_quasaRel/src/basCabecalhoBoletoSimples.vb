' Holds the header of a bank-slip batch and converts it to and from an XML element named Cabecalho
' with one child per field. The fields are a bank chosen from enm_Bancos plus name, CNPJ and
' address text. sbMontaPorXml reads the four children and fnToXml writes them under the same
' names. Clone feeds fnToXml into the XML constructor, so the copy is a separate object with equal
' values.
Option Explicit On
Option Strict On

Imports System.Xml.Linq

Public Class basCabecalhoBoletoSimples

    ''' <summary>
    ''' The parameterless constructor does not set this, so it keeps the enum default 0, which is
    ''' Itau, until Banco is assigned.
    ''' </summary>
    Private enmBanco As enm_Bancos
    Private strSubsBeneficiarioNome As String
    Private strSubsBeneficiarioCNPJ As String
    Private strSubsBeneficiarioEndereco As String

    Public Sub New()

        Try

            ' Text fields start as empty strings, so a fresh header serializes as Banco Itau with
            ' three empty elements.
            strSubsBeneficiarioNome = ""
            strSubsBeneficiarioCNPJ = ""
            strSubsBeneficiarioEndereco = ""

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub New(p_xmlEntrada As XDocument)
        Try
            sbMontaPorXml(p_xmlEntrada)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub sbMontaPorXml(p_xmlEntrada As XDocument)
        Try
            ' The parse ignores case and accepts names or numbers, so "bancodobrasil" gives
            ' BancoDoBrasil and "2" gives Santander. An unknown name throws. A missing Banco
            ' element yields Nothing, which also throws, and then the whole constructor fails.
            enmBanco = CType([Enum].Parse(GetType(enm_Bancos), CStr(p_xmlEntrada.Elements("Cabecalho").Elements("Banco").Value), True), enm_Bancos)
            ' A missing text child yields Nothing here rather than an empty string.
            strSubsBeneficiarioNome = CStr(p_xmlEntrada.Elements("Cabecalho").Elements("SubsBeneficiarioNome").Value)
            strSubsBeneficiarioCNPJ = CStr(p_xmlEntrada.Elements("Cabecalho").Elements("SubsBeneficiarioCNPJ").Value)
            strSubsBeneficiarioEndereco = CStr(p_xmlEntrada.Elements("Cabecalho").Elements("SubsBeneficiarioEndereco").Value)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function fnToXml() As XDocument

        Try

            Dim xmlReturn As XDocument = New XDocument(<Cabecalho></Cabecalho>)
            ' The bank is written by its enum name, which the case-insensitive parse in
            ' sbMontaPorXml reads back as the same value.
            xmlReturn.Elements("Cabecalho").First.Add(<Banco><%= enmBanco.ToString %></Banco>)
            xmlReturn.Elements("Cabecalho").First.Add(<SubsBeneficiarioNome><%= strSubsBeneficiarioNome %></SubsBeneficiarioNome>)
            xmlReturn.Elements("Cabecalho").First.Add(<SubsBeneficiarioCNPJ><%= strSubsBeneficiarioCNPJ %></SubsBeneficiarioCNPJ>)
            xmlReturn.Elements("Cabecalho").First.Add(<SubsBeneficiarioEndereco><%= strSubsBeneficiarioEndereco %></SubsBeneficiarioEndereco>)

            Return xmlReturn


        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function Clone() As basCabecalhoBoletoSimples

        Try
            Return New basCabecalhoBoletoSimples(Me.fnToXml)

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Property SubsBeneficiarioNome() As String
        Get
            Return strSubsBeneficiarioNome
        End Get
        Set(ByVal value As String)
            strSubsBeneficiarioNome = value
        End Set
    End Property

    Public Property SubsBeneficiarioCNPJ() As String
        Get
            Return strSubsBeneficiarioCNPJ
        End Get
        Set(ByVal value As String)
            strSubsBeneficiarioCNPJ = value
        End Set
    End Property

    Public Property SubsBeneficiarioEndereco() As String
        Get
            Return strSubsBeneficiarioEndereco
        End Get
        Set(ByVal value As String)
            strSubsBeneficiarioEndereco = value
        End Set
    End Property

    ''' <summary>
    ''' Member order fixes the underlying values, from Itau 0 to Safra 7. Numeric text in the XML
    ''' and the default bank depend on that order, so new banks belong at the end.
    ''' </summary>
    Public Enum enm_Bancos
        Itau
        Caixa
        Santander
        BancoDoBrasil
        HSBC
        Bradesco
        BancoDoNordeste
        Safra
    End Enum

    Public Property Banco() As enm_Bancos
        Get
            Return enmBanco
        End Get
        Set(ByVal value As enm_Bancos)
            enmBanco = value
        End Set
    End Property

End Class
