' Holds one e-mail configuration record, made of three integers and three text fields, and
' converts it to and from an XDocument with root SATBCFG_EMAIL. The abstract base owns the fields
' and the XML handling. basSATBCFG_EMAIL adds read/write properties and the read-only summary
' class reads the same fields. Converting between the two classes, or cloning, serialises with
' fnToXml and rebuilds through the XML constructor. Length limits are applied only in this class's
' setters, not when reading XML.
Imports System.Xml
Imports System.Xml.Linq
Imports sa_glo_FuncoesGlobais.Globais


''' <summary>
''' Base for the editable and the read-only e-mail configuration classes. Derived classes reach the
''' data only through these protected fields.
''' </summary>
Public MustInherit Class absSATBCFG_EMAIL

#Region "Propriedades do Objeto"

    Protected intEmpresa As Integer
    Protected intIdconfig As Integer
    Protected strAssunto As String
    Protected strCorpoemail As String
    Protected strAssinatura As String
    Protected intTipo As Integer

''' <summary>
''' Upper-case column-style names in the same order as the fields. fnToXml uses mixed-case element
''' names instead, such as Corpoemail rather than CORPOEMAIL.
''' </summary>
Private Shared strDefinicoes As List(Of String) = New List(Of String) _
            ( New String() { _
"EMPRESA", _
"IDCONFIG", _
"ASSUNTO", _
"CORPOEMAIL", _
"ASSINATURA", _
"TIPO" _
} _
)

#End Region

#Region "Construtor / Destruidor"

    ''' <summary>
    ''' Zeroes the integers and empties the strings, so a new object never returns Nothing from any
    ''' property.
    ''' </summary>
    Public Sub New()

        Try
            intEmpresa = 0
            intIdconfig = 0
            strAssunto = ""
            strCorpoemail = ""
            strAssinatura = ""
            intTipo = 0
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

#Region "Métodos"

    ''' <summary>
    ''' Writes root SATBCFG_EMAIL with six children in field order. Integer fields become their text
    ''' form, so Empresa 3 is written as &lt;Empresa&gt;3&lt;/Empresa&gt;.
    ''' </summary>
    Public Function fnToXml() As XDocument

        Try
            Dim xml As New XDocument(New XElement("SATBCFG_EMAIL", ""))

            xml.Elements("SATBCFG_EMAIL").First.Add(New XElement("Empresa", intEmpresa))
            xml.Elements("SATBCFG_EMAIL").First.Add(New XElement("Idconfig", intIdconfig))
            xml.Elements("SATBCFG_EMAIL").First.Add(New XElement("Assunto", strAssunto))
            xml.Elements("SATBCFG_EMAIL").First.Add(New XElement("Corpoemail", strCorpoemail))
            xml.Elements("SATBCFG_EMAIL").First.Add(New XElement("Assinatura", strAssinatura))
            xml.Elements("SATBCFG_EMAIL").First.Add(New XElement("Tipo", intTipo))

            Return xml
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Text fields are read with the VB axis Value property, so a missing element leaves that field
    ''' Nothing. Each numeric element is passed through fnToDbl and the result is stored in an
    ''' Integer field. If that result is fractional, VB's conversion rounds to the nearest even
    ''' value at .5, so 2.5 becomes 2 and 3.5 becomes 4.
    ''' </summary>
    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)

        Try
            intEmpresa = fnToDbl(p_xmlEntrada.Elements("SATBCFG_EMAIL").Elements("Empresa").Value)
            intIdconfig = fnToDbl(p_xmlEntrada.Elements("SATBCFG_EMAIL").Elements("Idconfig").Value)
            strAssunto = p_xmlEntrada.Elements("SATBCFG_EMAIL").Elements("Assunto").Value
            strCorpoemail = p_xmlEntrada.Elements("SATBCFG_EMAIL").Elements("Corpoemail").Value
            strAssinatura = p_xmlEntrada.Elements("SATBCFG_EMAIL").Elements("Assinatura").Value
            intTipo = fnToDbl(p_xmlEntrada.Elements("SATBCFG_EMAIL").Elements("Tipo").Value)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

#End Region

#Region "Propriedades Estáticas"

    Public Shared ReadOnly Property Definicoes() As List(Of String)

        Get
            Return strDefinicoes
        End Get

    End Property

#End Region

End Class

''' <summary>
''' Editable e-mail configuration. The three text setters cap their input length, but the integer
''' setters accept any value.
''' </summary>
Public Class basSATBCFG_EMAIL
    Inherits absSATBCFG_EMAIL

    Public Sub New()

        MyBase.New()

    End Sub

    Public Sub New(ByVal p_xmlEntrada As XDocument)

        MyBase.New(p_xmlEntrada)

    End Sub

    ''' <summary>
    ''' Builds from the summary class through its XML, which reads into the fields directly. Text
    ''' longer than the setter limits is therefore kept as it is.
    ''' </summary>
    Public Sub New(ByVal p_objSATBCFG_EMAILResumo As basSATBCFG_EMAILResumo)

        MyBase.New(p_objSATBCFG_EMAILResumo.fnToXml)

    End Sub

    Public Function Clone() As basSATBCFG_EMAIL

        Try
            Return New basSATBCFG_EMAIL(Me.fnToXml)
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Property Empresa As Integer
        Get
            Return intEmpresa
        End Get
        Set(ByVal value As Integer)
            intEmpresa = value
        End Set
    End Property

    Public Property Idconfig As Integer
        Get
            Return intIdconfig
        End Get
        Set(ByVal value As Integer)
            intIdconfig = value
        End Set
    End Property

    ''' <summary>
    ''' Keeps at most the first 500 characters, so a 650-character subject is stored as its first
    ''' 500. A Nothing value throws at value.Length before anything is stored.
    ''' </summary>
    Public Property Assunto As String
        Get
            Return strAssunto
        End Get
        Set(ByVal value As String)
            If value.Length > 500 Then
                strAssunto = value.Substring(0, 500)
            Else
                strAssunto = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Caps the body at 2000 characters. A 2500-character body keeps characters 0 to 1999. Nothing
    ''' throws here, just as in Assunto.
    ''' </summary>
    Public Property Corpoemail As String
        Get
            Return strCorpoemail
        End Get
        Set(ByVal value As String)
            If value.Length > 2000 Then
                strCorpoemail = value.Substring(0, 2000)
            Else
                strCorpoemail = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same 500-character cap as Assunto, applied to the signature text.
    ''' </summary>
    Public Property Assinatura As String
        Get
            Return strAssinatura
        End Get
        Set(ByVal value As String)
            If value.Length > 500 Then
                strAssinatura = value.Substring(0, 500)
            Else
                strAssinatura = value
            End If
        End Set
    End Property

    Public Property Tipo As Integer
        Get
            Return intTipo
        End Get
        Set(ByVal value As Integer)
            intTipo = value
        End Set
    End Property

End Class
