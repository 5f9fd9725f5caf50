' Models one collection-contract record as an editable object whose properties read and write
' backing fields inherited from absContratoColeta. An object can be created empty, from an XML
' document that the base constructor loads, or from a basContratoColetaResumo serialized with its
' fnToXml. Clone repeats that XML round trip on the object itself. Most string setters cut input
' to a fixed maximum length instead of rejecting it, while the Integer and Double setters store
' values unchanged. A few extra properties serve search screens and turn the numeric Status and
' the TPVALORFAT code into display labels.
Imports System.Xml
Imports System.Xml.Linq
Imports sa_glo_FuncoesGlobais.basFuncoesGlobaisXml
Imports sa_ctr_Cadastros
Imports System

Public Class basContratoColeta
    Inherits absContratoColeta

    ''' <summary>
    ''' Construtor principal (padrão) da classe, inicializa objeto sem valores
    ''' </summary>
    Public Sub New()
        ' Nothing is loaded here, so every property keeps the base class's initial value until it
        ' is assigned.
        MyBase.New
    End Sub

    ''' <summary>
    ''' Construtor secundário (customizado) da classe, inicializa objeto com valores previamente definidos por XML
    ''' </summary>
    Public Sub New(p_xmlEntrada As XDocument)
        ' This class does no parsing of its own; the base constructor decides how the XML elements
        ' map onto the shared fields.
        MyBase.New(p_xmlEntrada)
    End Sub

    Public Sub New(p_objContratoColetaResumo As basContratoColetaResumo)
        ' A summary becomes an editable contract by serializing it with fnToXml and loading that
        ' XML, so only what the XML carries reaches the new object. A Nothing argument fails on
        ' the fnToXml call, before the base constructor runs.
        MyBase.New(p_objContratoColetaResumo.fnToXml())
    End Sub

    Public Function Clone() As basContratoColeta
        Try
            ' The copy is built from this object's own XML rather than field by field, so it holds
            ' exactly what fnToXml writes and the base constructor reads back.
            Return New basContratoColeta(Me.fnToXml())
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#Region " PROPRIEDADES "

    ''' <summary>
    ''' Integer properties such as this one store the value with no range check, so zero or negative
    ''' ids are accepted.
    ''' </summary>
    Public Property Idcontrato As Integer
        Set(ByVal value As Integer)
            intIdcontrato = value
        End Set
        Get
            Return intIdcontrato
        End Get
    End Property

    Public Property Idcoleta As Integer
        Set(ByVal value As Integer)
            intIdcoleta = value
        End Set
        Get
            Return intIdcoleta
        End Get
    End Property

    ''' <summary>
    ''' String setters in this region truncate instead of failing. For example, a 130-character
    ''' Ident_contrato keeps only characters 0 to 99, and shorter values are stored as given.
    ''' Assigning Nothing makes value.Length throw a NullReferenceException, so callers must pass a
    ''' string.
    ''' </summary>
    Public Property Ident_contrato As String
        Set(ByVal value As String)
            ' The comparison is strict, so a value of exactly 100 characters takes the Else branch
            ' and is kept whole.
            If (value.Length > 100) = True Then
                strIdent_contrato = value.Substring(0, 100)
            Else
                strIdent_contrato = value
            End If
        End Set
        Get
            Return strIdent_contrato
        End Get
    End Property

    Public Property Local_coleta As Integer
        Set(ByVal value As Integer)
            intLocal_coleta = value
        End Set
        Get
            Return intLocal_coleta
        End Get
    End Property

    Public Property Dia_coleta As Integer
        Set(ByVal value As Integer)
            intDia_coleta = value
        End Set
        Get
            Return intDia_coleta
        End Get
    End Property

    Public Property Codcaduni As Integer
        Set(ByVal value As Integer)
            intCodcaduni = value
        End Set
        Get
            Return intCodcaduni
        End Get
    End Property

    ''' <summary>
    ''' Endereco has the same 100-character cap as Ident_contrato. Any text after that point is
    ''' dropped without warning.
    ''' </summary>
    Public Property Endereco As String
        Set(ByVal value As String)
            If (value.Length > 100) = True Then
                strEndereco = value.Substring(0, 100)
            Else
                strEndereco = value
            End If
        End Set
        Get
            Return strEndereco
        End Get
    End Property

    ''' <summary>
    ''' With a limit of 10, an 11-character input such as "12345678901" is stored as "1234567890".
    ''' </summary>
    Public Property Numero As String
        Set(ByVal value As String)
            If (value.Length > 10) = True Then
                strNumero = value.Substring(0, 10)
            Else
                strNumero = value
            End If
        End Set
        Get
            Return strNumero
        End Get
    End Property

    ''' <summary>
    ''' Complemento keeps at most 50 characters.
    ''' </summary>
    Public Property Complemento As String
        Set(ByVal value As String)
            If (value.Length > 50) = True Then
                strComplemento = value.Substring(0, 50)
            Else
                strComplemento = value
            End If
        End Set
        Get
            Return strComplemento
        End Get
    End Property

    ''' <summary>
    ''' Bairro and Cidade both cap at 40 characters.
    ''' </summary>
    Public Property Bairro As String
        Set(ByVal value As String)
            If (value.Length > 40) = True Then
                strBairro = value.Substring(0, 40)
            Else
                strBairro = value
            End If
        End Set
        Get
            Return strBairro
        End Get
    End Property

    Public Property Cidade As String
        Set(ByVal value As String)
            If (value.Length > 40) = True Then
                strCidade = value.Substring(0, 40)
            Else
                strCidade = value
            End If
        End Set
        Get
            Return strCidade
        End Get
    End Property

    ''' <summary>
    ''' Cep also keeps only the first 10 characters. Separators count toward that limit like any
    ''' other character.
    ''' </summary>
    Public Property Cep As String
        Set(ByVal value As String)
            If (value.Length > 10) = True Then
                strCep = value.Substring(0, 10)
            Else
                strCep = value
            End If
        End Set
        Get
            Return strCep
        End Get
    End Property

    ''' <summary>
    ''' Only the first two characters survive, so a longer state name is shortened to its first two
    ''' letters rather than mapped to an abbreviation.
    ''' </summary>
    Public Property Uf As String
        Set(ByVal value As String)
            If (value.Length > 2) = True Then
                strUf = value.Substring(0, 2)
            Else
                strUf = value
            End If
        End Set
        Get
            Return strUf
        End Get
    End Property

    ''' <summary>
    ''' Dia_ini_coleta and Dia_fim_coleta are stored independently. Nothing checks that the start is
    ''' not after the end or that either lies in any day range.
    ''' </summary>
    Public Property Dia_ini_coleta As Integer
        Set(ByVal value As Integer)
            intDia_ini_coleta = value
        End Set
        Get
            Return intDia_ini_coleta
        End Get
    End Property

    Public Property Dia_fim_coleta As Integer
        Set(ByVal value As Integer)
            intDia_fim_coleta = value
        End Set
        Get
            Return intDia_fim_coleta
        End Get
    End Property

    ''' <summary>
    ''' Centro_custo is cut to 20 characters.
    ''' </summary>
    Public Property Centro_custo As String
        Set(ByVal value As String)
            If (value.Length > 20) = True Then
                strCentro_custo = value.Substring(0, 20)
            Else
                strCentro_custo = value
            End If
        End Set
        Get
            Return strCentro_custo
        End Get
    End Property

    ''' <summary>
    ''' StatusPorEscrito reads this code: 0, 1 and 2 have labels, and any other value shows as
    ''' empty.
    ''' </summary>
    Public Property Status As Integer
        Set(ByVal value As Integer)
            intStatus = value
        End Set
        Get
            Return intStatus
        End Get
    End Property

    ''' <summary>
    ''' Observacao and Observacao_compl share a 500-character cap.
    ''' </summary>
    Public Property Observacao As String
        Set(ByVal value As String)
            If (value.Length > 500) = True Then
                strObservacao = value.Substring(0, 500)
            Else
                strObservacao = value
            End If
        End Set
        Get
            Return strObservacao
        End Get
    End Property

    ''' <summary>
    ''' The date and time stamps are plain strings limited to 8 and 6 characters. No parsing or
    ''' validation happens, so any text within that length is accepted.
    ''' </summary>
    Public Property Dtinc As String
        Set(ByVal value As String)
            If (value.Length > 8) = True Then
                strDtinc = value.Substring(0, 8)
            Else
                strDtinc = value
            End If
        End Set
        Get
            Return strDtinc
        End Get
    End Property

    Public Property Hrinc As String
        Set(ByVal value As String)
            If (value.Length > 6) = True Then
                strHrinc = value.Substring(0, 6)
            Else
                strHrinc = value
            End If
        End Set
        Get
            Return strHrinc
        End Get
    End Property

    Public Property Dtatu As String
        Set(ByVal value As String)
            If (value.Length > 8) = True Then
                strDtatu = value.Substring(0, 8)
            Else
                strDtatu = value
            End If
        End Set
        Get
            Return strDtatu
        End Get
    End Property

    Public Property Hratu As String
        Set(ByVal value As String)
            If (value.Length > 6) = True Then
                strHratu = value.Substring(0, 6)
            Else
                strHratu = value
            End If
        End Set
        Get
            Return strHratu
        End Get
    End Property

    ''' <summary>
    ''' Usuario keeps at most 25 characters.
    ''' </summary>
    Public Property Usuario As String
        Set(ByVal value As String)
            If (value.Length > 25) = True Then
                strUsuario = value.Substring(0, 25)
            Else
                strUsuario = value
            End If
        End Set
        Get
            Return strUsuario
        End Get
    End Property

    Public Property Ponto_coleta As String
        Set(ByVal value As String)
            If (value.Length > 100) = True Then
                strPonto_coleta = value.Substring(0, 100)
            Else
                strPonto_coleta = value
            End If
        End Set
        Get
            Return strPonto_coleta
        End Get
    End Property

    Public Property Contato As String
        Set(ByVal value As String)
            If (value.Length > 100) = True Then
                strContato = value.Substring(0, 100)
            Else
                strContato = value
            End If
        End Set
        Get
            Return strContato
        End Get
    End Property

    ''' <summary>
    ''' Codigo_ddd keeps 4 characters and Telefone keeps 10. They are stored separately and never
    ''' combined here.
    ''' </summary>
    Public Property Codigo_ddd As String
        Set(ByVal value As String)
            If (value.Length > 4) = True Then
                strCodigo_ddd = value.Substring(0, 4)
            Else
                strCodigo_ddd = value
            End If
        End Set
        Get
            Return strCodigo_ddd
        End Get
    End Property

    Public Property Telefone As String
        Set(ByVal value As String)
            If (value.Length > 10) = True Then
                strTelefone = value.Substring(0, 10)
            Else
                strTelefone = value
            End If
        End Set
        Get
            Return strTelefone
        End Get
    End Property

    Public Property Entidade As Integer
        Set(ByVal value As Integer)
            intEntidade = value
        End Set
        Get
            Return intEntidade
        End Get
    End Property

    Public Property Observacao_compl As String
        Set(ByVal value As String)
            If (value.Length > 500) = True Then
                strObservacao_compl = value.Substring(0, 500)
            Else
                strObservacao_compl = value
            End If
        End Set
        Get
            Return strObservacao_compl
        End Get
    End Property

    Public Property Regiao As Integer
        Set(ByVal value As Integer)
            intRegiao = value
        End Set
        Get
            Return intRegiao
        End Get
    End Property

    ''' <summary>
    ''' Identificador_num is a Double stored as given, with no rounding.
    ''' </summary>
    Public Property Identificador_num As Double
        Set(ByVal value As Double)
            dblIdentificador_num = value
        End Set
        Get
            Return dblIdentificador_num
        End Get
    End Property

    Public Property Tipo_residuo As Integer
        Set(ByVal value As Integer)
            intTipo_residuo = value
        End Set
        Get
            Return intTipo_residuo
        End Get
    End Property

    ''' <summary>
    ''' Cei is cut to 15 characters.
    ''' </summary>
    Public Property Cei As String
        Set(ByVal value As String)
            If (value.Length > 15) = True Then
                strCei = value.Substring(0, 15)
            Else
                strCei = value
            End If
        End Set
        Get
            Return strCei
        End Get
    End Property

    ' ****** Utilizados para exibiçao em tela de pesquisa *********
    Public Property [RazSocial] As String
        Get
            Return strRazSocial
        End Get
        Set(value As String)
            ' RazSocial, TPVALORFAT and ValorFat store whatever they receive, with no length cap,
            ' unlike the setters above.
            strRazSocial = value
        End Set
    End Property

    Public Property [TPVALORFAT] As String
        Get
            Return strTPVALORFAT
        End Get
        Set(value As String)
            strTPVALORFAT = value
        End Set
    End Property
    Public Property [ValorFat] As String
        Get
            Return DblValorFat
        End Get
        Set(value As String)
            DblValorFat = value
        End Set
    End Property
    Public Property [StatusPorEscrito] As String
        Get
            ' Maps the numeric Status to its label: 0 gives "Ativo", 1 gives "Bloqueado" and 2
            ' gives "Cancelado". After Status = 3, for example, the label is empty.
            Select Case intStatus
                Case 0
                    Return "Ativo"
                Case 1
                    Return "Bloqueado"
                Case 2
                    Return "Cancelado"
                Case Else
                    Return ""
            End Select
        End Get
        Set(value As String)
            ' Assigning this property fills strStatus only. The getter above reads intStatus, so
            ' the label keeps following Status.
            strStatus = value
        End Set
    End Property
    Public Property [TPVALORFATPorEscrito] As String
        Get
            ' The match is on text, so "1" gives "Valor Fixo-R$" and "2" gives "Percentual(%)".
            ' Both "0" and anything not exactly matching, such as " 1" or "01", give an empty
            ' label.
            Select Case TPVALORFAT
                Case "0"
                    Return ""
                Case "1"
                    Return "Valor Fixo-R$"
                Case "2"
                    Return "Percentual(%)"
                Case Else
                    Return ""
            End Select
        End Get
        Set(value As String)
            ' This setter writes strStatus and leaves TPVALORFAT untouched, so the label changes
            ' only when TPVALORFAT does.
            strStatus = value
        End Set
    End Property

#End Region


End Class
