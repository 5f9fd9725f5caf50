' Holds one row of a collection-item table and moves it to and from an XML document with a
' ColetaItems root and one child element per column. The abstract base owns the 21 protected
' fields, fills them from defaults or from XML, and writes them back out. Two subclasses share
' that storage: one exposes every field with a setter that clips strings to fixed lengths, and the
' other exposes the same fields read-only. Converting between the two subclasses, and cloning
' either one, always goes through fnToXml and then the XML constructor.
Imports System.Xml.Linq

Imports sa_glo_FuncoesGlobais.Globais

''' <summary>
''' Cannot be created directly, and no public member here reads or writes a field by itself, so
''' field access comes only from the subclasses' properties or from the XML round trip.
''' </summary>
Public MustInherit Class absColetaItems
    'Estrutura de uma tabela
    Protected intIdcontrato As Integer
    Protected intIdcoleta As Integer
    Protected intLocal_coleta As Integer
    Protected strCoditem As String
    Protected dblQtdmat As Double
    Protected dblQtdminima As Double
    Protected dblValunit As Double
    Protected dblValtotal As Double
    Protected dblPercipi As Double
    Protected dblPercicms As Double
    Protected strSittrib As String
    Protected strDtinc As String
    Protected strHrinc As String
    Protected strDtatu As String
    Protected strHratu As String
    Protected strUsuario As String
    Protected intStatus As Integer
    Protected strUndmat As String
    Protected dblQtdund As Double
    Protected dblValincineracao As Double
    Protected dblValautoclave As Double


    ''' <summary>
    ''' Column names are in upper case and follow the field order above; they are not the XML
    ''' element names, which use a capital first letter only (IDCONTRATO here, Idcontrato in the
    ''' XML).
    ''' </summary>
    Private Shared strDefinicoes As List(Of String) = (New String() {"IDCONTRATO", "IDCOLETA", "LOCAL_COLETA", "CODITEM", "QTDMAT", "QTDMINIMA", "VALUNIT", "VALTOTAL", "PERCIPI", "PERCICMS", "SITTRIB", "DTINC", "HRINC", "DTATU", "HRATU", "USUARIO", "STATUS", "UNDMAT", "QTDUND", "VALINCINERACAO", "VALAUTOCLAVE"}.ToList)

    ''' <summary>
    ''' Gives every numeric field 0 and every string field an empty string, so a new object
    ''' serializes with all 21 elements present and no Nothing values.
    ''' </summary>
    Public Sub New()
        'Iniciando valores padrão de uma Tabela.
        Try
            intIdcontrato = 0
            intIdcoleta = 0
            intLocal_coleta = 0
            strCoditem = ""
            dblQtdmat = 0
            dblQtdminima = 0
            dblValunit = 0
            dblValtotal = 0
            dblPercipi = 0
            dblPercicms = 0
            strSittrib = ""
            strDtinc = ""
            strHrinc = ""
            strDtatu = ""
            strHratu = ""
            strUsuario = ""
            intStatus = 0
            strUndmat = ""
            dblQtdund = 0
            dblValincineracao = 0
            dblValautoclave = 0
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Every field is taken from the XML; the defaults of the other constructor are not applied
    ''' first.
    ''' </summary>
    Public Sub New(p_xmlEntrada As XDocument)
        Try
            sbMontaPorXml(p_xmlEntrada)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new document on each call, so changing the result never affects this object.
    ''' </summary>
    Public Function fnToXml() As XDocument
        Try
            ' The root starts with empty text content and then receives the child elements, which
            ' appear in the same order as the fields are declared.
            Dim xmlRetorno As New XDocument(New XElement("ColetaItems", ""))

            Dim objIdcontrato As New XElement("Idcontrato")
            ' LINQ to XML turns the Integer into its text form, so 42 is written as "42".
            objIdcontrato.Add(intIdcontrato)
            xmlRetorno.Elements("ColetaItems").First.Add(objIdcontrato)

            Dim objIdcoleta As New XElement("Idcoleta")
            objIdcoleta.Add(intIdcoleta)
            xmlRetorno.Elements("ColetaItems").First.Add(objIdcoleta)

            Dim objLocal_coleta As New XElement("Local_coleta")
            objLocal_coleta.Add(intLocal_coleta)
            xmlRetorno.Elements("ColetaItems").First.Add(objLocal_coleta)

            Dim objCoditem As New XElement("Coditem")
            ' A string is added as element text; an empty string produces an element with no text,
            ' and sbMontaPorXml reads it back as an empty string.
            objCoditem.Add(strCoditem)
            xmlRetorno.Elements("ColetaItems").First.Add(objCoditem)

            Dim objQtdmat As New XElement("Qtdmat")
            ' LINQ to XML writes a Double through XmlConvert, which ignores the current culture,
            ' so 12.5 is written as "12.5" even where the local decimal separator is a comma.
            objQtdmat.Add(dblQtdmat)
            xmlRetorno.Elements("ColetaItems").First.Add(objQtdmat)

            Dim objQtdminima As New XElement("Qtdminima")
            objQtdminima.Add(dblQtdminima)
            xmlRetorno.Elements("ColetaItems").First.Add(objQtdminima)

            Dim objValunit As New XElement("Valunit")
            objValunit.Add(dblValunit)
            xmlRetorno.Elements("ColetaItems").First.Add(objValunit)

            Dim objValtotal As New XElement("Valtotal")
            objValtotal.Add(dblValtotal)
            xmlRetorno.Elements("ColetaItems").First.Add(objValtotal)

            Dim objPercipi As New XElement("Percipi")
            objPercipi.Add(dblPercipi)
            xmlRetorno.Elements("ColetaItems").First.Add(objPercipi)

            Dim objPercicms As New XElement("Percicms")
            objPercicms.Add(dblPercicms)
            xmlRetorno.Elements("ColetaItems").First.Add(objPercicms)

            Dim objSittrib As New XElement("Sittrib")
            objSittrib.Add(strSittrib)
            xmlRetorno.Elements("ColetaItems").First.Add(objSittrib)

            Dim objDtinc As New XElement("Dtinc")
            objDtinc.Add(strDtinc)
            xmlRetorno.Elements("ColetaItems").First.Add(objDtinc)

            Dim objHrinc As New XElement("Hrinc")
            objHrinc.Add(strHrinc)
            xmlRetorno.Elements("ColetaItems").First.Add(objHrinc)

            Dim objDtatu As New XElement("Dtatu")
            objDtatu.Add(strDtatu)
            xmlRetorno.Elements("ColetaItems").First.Add(objDtatu)

            Dim objHratu As New XElement("Hratu")
            objHratu.Add(strHratu)
            xmlRetorno.Elements("ColetaItems").First.Add(objHratu)

            Dim objUsuario As New XElement("Usuario")
            objUsuario.Add(strUsuario)
            xmlRetorno.Elements("ColetaItems").First.Add(objUsuario)

            Dim objStatus As New XElement("Status")
            objStatus.Add(intStatus)
            xmlRetorno.Elements("ColetaItems").First.Add(objStatus)

            Dim objUndmat As New XElement("Undmat")
            objUndmat.Add(strUndmat)
            xmlRetorno.Elements("ColetaItems").First.Add(objUndmat)

            Dim objQtdund As New XElement("Qtdund")
            objQtdund.Add(dblQtdund)
            xmlRetorno.Elements("ColetaItems").First.Add(objQtdund)

            Dim objValincineracao As New XElement("Valincineracao")
            objValincineracao.Add(dblValincineracao)
            xmlRetorno.Elements("ColetaItems").First.Add(objValincineracao)

            Dim objValautoclave As New XElement("Valautoclave")
            objValautoclave.Add(dblValautoclave)
            xmlRetorno.Elements("ColetaItems").First.Add(objValautoclave)

            ' The caller owns the returned document; the subclass constructors and Clone pass it
            ' straight back into the XML constructor.
            Return xmlRetorno
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Looks up each column as the first element of that name under a ColetaItems root; an element
    ''' name that is absent makes the VB Value property return Nothing for that column.
    ''' </summary>
    Private Sub sbMontaPorXml(p_xmlEntrada As XDocument)
        Try
            ' Integer columns are read as Double and then converted with CInt, which rounds half
            ' to even: "2.5" becomes 2 and "3.5" becomes 4, and a value outside the Integer range
            ' raises an OverflowException.
            Me.intIdcontrato = CInt(fnToDbl(p_xmlEntrada.Elements("ColetaItems").Elements("Idcontrato").Value))
            Me.intIdcoleta = CInt(fnToDbl(p_xmlEntrada.Elements("ColetaItems").Elements("Idcoleta").Value))
            Me.intLocal_coleta = CInt(fnToDbl(p_xmlEntrada.Elements("ColetaItems").Elements("Local_coleta").Value))
            ' Strings are stored exactly as read, so the length limits of the editable subclass's
            ' setters do not apply here and a longer value survives.
            Me.strCoditem = p_xmlEntrada.Elements("ColetaItems").Elements("Coditem").Value
            Me.dblQtdmat = fnToDbl(p_xmlEntrada.Elements("ColetaItems").Elements("Qtdmat").Value)
            Me.dblQtdminima = fnToDbl(p_xmlEntrada.Elements("ColetaItems").Elements("Qtdminima").Value)
            Me.dblValunit = fnToDbl(p_xmlEntrada.Elements("ColetaItems").Elements("Valunit").Value)
            Me.dblValtotal = fnToDbl(p_xmlEntrada.Elements("ColetaItems").Elements("Valtotal").Value)
            Me.dblPercipi = fnToDbl(p_xmlEntrada.Elements("ColetaItems").Elements("Percipi").Value)
            Me.dblPercicms = fnToDbl(p_xmlEntrada.Elements("ColetaItems").Elements("Percicms").Value)
            Me.strSittrib = p_xmlEntrada.Elements("ColetaItems").Elements("Sittrib").Value
            Me.strDtinc = p_xmlEntrada.Elements("ColetaItems").Elements("Dtinc").Value
            Me.strHrinc = p_xmlEntrada.Elements("ColetaItems").Elements("Hrinc").Value
            Me.strDtatu = p_xmlEntrada.Elements("ColetaItems").Elements("Dtatu").Value
            Me.strHratu = p_xmlEntrada.Elements("ColetaItems").Elements("Hratu").Value
            Me.strUsuario = p_xmlEntrada.Elements("ColetaItems").Elements("Usuario").Value
            ' Status goes through the same Double-then-CInt path as the other integer columns.
            Me.intStatus = CInt(fnToDbl(p_xmlEntrada.Elements("ColetaItems").Elements("Status").Value))
            Me.strUndmat = p_xmlEntrada.Elements("ColetaItems").Elements("Undmat").Value
            Me.dblQtdund = fnToDbl(p_xmlEntrada.Elements("ColetaItems").Elements("Qtdund").Value)
            Me.dblValincineracao = fnToDbl(p_xmlEntrada.Elements("ColetaItems").Elements("Valincineracao").Value)
            Me.dblValautoclave = fnToDbl(p_xmlEntrada.Elements("ColetaItems").Elements("Valautoclave").Value)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Every caller gets the same shared list instance, so an Add or Remove by one caller is seen
    ''' by every other caller and by every later read.
    ''' </summary>
    Public Shared ReadOnly Property Definicoes As List(Of String)
        Get
            Return strDefinicoes
        End Get
    End Property
End Class

''' <summary>
''' Editable form of the row; integer and Double setters store the value as given, while string
''' setters keep at most a fixed number of characters.
''' </summary>
Public Class basColetaItems
    Inherits absColetaItems

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(p_xmlEntrada As XDocument)
        MyBase.New(p_xmlEntrada)
    End Sub

    ''' <summary>
    ''' Copies a read-only row by writing it to XML and reading it back, so the new object shares no
    ''' state with the source.
    ''' </summary>
    Public Sub New(p_objColetaItemsResumo As basColetaItemsResumo)
        MyBase.New(p_objColetaItemsResumo.fnToXml())
    End Sub

    ''' <summary>
    ''' Round trip through XML, so the copy is independent of this object; numbers come back through
    ''' fnToDbl and CInt, and strings come back unchanged.
    ''' </summary>
    Public Function Clone() As basColetaItems
        Try
            Return New basColetaItems(Me.fnToXml())
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Property Idcontrato() As Integer
        Get
            Return Me.intIdcontrato
        End Get
        Set(ByVal value As Integer)
            Me.intIdcontrato = value
        End Set
    End Property

    Public Property Idcoleta() As Integer
        Get
            Return Me.intIdcoleta
        End Get
        Set(ByVal value As Integer)
            Me.intIdcoleta = value
        End Set
    End Property

    Public Property Local_coleta() As Integer
        Get
            Return Me.intLocal_coleta
        End Get
        Set(ByVal value As Integer)
            Me.intLocal_coleta = value
        End Set
    End Property

    ''' <summary>
    ''' Setter keeps the first 20 characters, so a 25-character code is stored as its first 20 and a
    ''' shorter one is kept whole.
    ''' </summary>
    Public Property Coditem() As String
        Get
            Return Me.strCoditem
        End Get
        Set(ByVal value As String)
            ' The value must not be Nothing, because its Length is read before any check; the same
            ' holds for every string setter in this class.
            If value.Length() > 20 Then
                Me.strCoditem = value.Substring(0, 20)
            Else
                Me.strCoditem = value
            End If
        End Set
    End Property

    Public Property Qtdmat() As Double
        Get
            Return Me.dblQtdmat
        End Get
        Set(ByVal value As Double)
            Me.dblQtdmat = value
        End Set
    End Property

    Public Property Qtdminima() As Double
        Get
            Return Me.dblQtdminima
        End Get
        Set(ByVal value As Double)
            Me.dblQtdminima = value
        End Set
    End Property

    Public Property Valunit() As Double
        Get
            Return Me.dblValunit
        End Get
        Set(ByVal value As Double)
            Me.dblValunit = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as given; nothing in this class computes it from Qtdmat and Valunit.
    ''' </summary>
    Public Property Valtotal() As Double
        Get
            Return Me.dblValtotal
        End Get
        Set(ByVal value As Double)
            Me.dblValtotal = value
        End Set
    End Property

    Public Property Percipi() As Double
        Get
            Return Me.dblPercipi
        End Get
        Set(ByVal value As Double)
            Me.dblPercipi = value
        End Set
    End Property

    Public Property Percicms() As Double
        Get
            Return Me.dblPercicms
        End Get
        Set(ByVal value As Double)
            Me.dblPercicms = value
        End Set
    End Property

    ''' <summary>
    ''' Keeps at most 10 characters.
    ''' </summary>
    Public Property Sittrib() As String
        Get
            Return Me.strSittrib
        End Get
        Set(ByVal value As String)
            If value.Length() > 10 Then
                Me.strSittrib = value.Substring(0, 10)
            Else
                Me.strSittrib = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Keeps at most 8 characters, so a 10-character value loses its last two.
    ''' </summary>
    Public Property Dtinc() As String
        Get
            Return Me.strDtinc
        End Get
        Set(ByVal value As String)
            If value.Length() > 8 Then
                Me.strDtinc = value.Substring(0, 8)
            Else
                Me.strDtinc = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Keeps at most 6 characters.
    ''' </summary>
    Public Property Hrinc() As String
        Get
            Return Me.strHrinc
        End Get
        Set(ByVal value As String)
            If value.Length() > 6 Then
                Me.strHrinc = value.Substring(0, 6)
            Else
                Me.strHrinc = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same 8-character limit as Dtinc.
    ''' </summary>
    Public Property Dtatu() As String
        Get
            Return Me.strDtatu
        End Get
        Set(ByVal value As String)
            If value.Length() > 8 Then
                Me.strDtatu = value.Substring(0, 8)
            Else
                Me.strDtatu = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same 6-character limit as Hrinc.
    ''' </summary>
    Public Property Hratu() As String
        Get
            Return Me.strHratu
        End Get
        Set(ByVal value As String)
            If value.Length() > 6 Then
                Me.strHratu = value.Substring(0, 6)
            Else
                Me.strHratu = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Keeps at most 25 characters.
    ''' </summary>
    Public Property Usuario() As String
        Get
            Return Me.strUsuario
        End Get
        Set(ByVal value As String)
            If value.Length() > 25 Then
                Me.strUsuario = value.Substring(0, 25)
            Else
                Me.strUsuario = value
            End If
        End Set
    End Property

    Public Property Status() As Integer
        Get
            Return Me.intStatus
        End Get
        Set(ByVal value As Integer)
            Me.intStatus = value
        End Set
    End Property

    ''' <summary>
    ''' Keeps at most 2 characters, so a 3-character unit keeps only its first two.
    ''' </summary>
    Public Property Undmat() As String
        Get
            Return Me.strUndmat
        End Get
        Set(ByVal value As String)
            If value.Length() > 2 Then
                Me.strUndmat = value.Substring(0, 2)
            Else
                Me.strUndmat = value
            End If
        End Set
    End Property

    Public Property Qtdund() As Double
        Get
            Return Me.dblQtdund
        End Get
        Set(ByVal value As Double)
            Me.dblQtdund = value
        End Set
    End Property

    Public Property Valincineracao() As Double
        Get
            Return Me.dblValincineracao
        End Get
        Set(ByVal value As Double)
            Me.dblValincineracao = value
        End Set
    End Property

    Public Property Valautoclave() As Double
        Get
            Return Me.dblValautoclave
        End Get
        Set(ByVal value As Double)
            Me.dblValautoclave = value
        End Set
    End Property
End Class

''' <summary>
''' Read-only form of the same row: it has no setters, so its values can be set only by the XML
''' constructor or by copying an editable row.
''' </summary>
Public Class basColetaItemsResumo
    Inherits absColetaItems

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(p_xmlEntrada As XDocument)
        MyBase.New(p_xmlEntrada)
    End Sub

    ''' <summary>
    ''' Copies an editable row through fnToXml and the XML constructor; values already clipped by
    ''' the editable setters arrive clipped, and this class clips nothing.
    ''' </summary>
    Public Sub New(p_objColetaItems As basColetaItems)
        MyBase.New(p_objColetaItems.fnToXml())
    End Sub

    ''' <summary>
    ''' Same XML round trip as the editable Clone, giving an independent read-only copy.
    ''' </summary>
    Public Function Clone() As basColetaItemsResumo
        Try
            Return New basColetaItemsResumo(Me.fnToXml())
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Each getter returns the base field as stored, with no conversion or trimming.
    ''' </summary>
    Public ReadOnly Property Idcontrato() As Integer
        Get
            Return Me.intIdcontrato
        End Get
    End Property

    Public ReadOnly Property Idcoleta() As Integer
        Get
            Return Me.intIdcoleta
        End Get
    End Property

    Public ReadOnly Property Local_coleta() As Integer
        Get
            Return Me.intLocal_coleta
        End Get
    End Property

    Public ReadOnly Property Coditem() As String
        Get
            Return Me.strCoditem
        End Get
    End Property

    Public ReadOnly Property Qtdmat() As Double
        Get
            Return Me.dblQtdmat
        End Get
    End Property

    Public ReadOnly Property Qtdminima() As Double
        Get
            Return Me.dblQtdminima
        End Get
    End Property

    Public ReadOnly Property Valunit() As Double
        Get
            Return Me.dblValunit
        End Get
    End Property

    Public ReadOnly Property Valtotal() As Double
        Get
            Return Me.dblValtotal
        End Get
    End Property

    Public ReadOnly Property Percipi() As Double
        Get
            Return Me.dblPercipi
        End Get
    End Property

    Public ReadOnly Property Percicms() As Double
        Get
            Return Me.dblPercicms
        End Get
    End Property

    Public ReadOnly Property Sittrib() As String
        Get
            Return Me.strSittrib
        End Get
    End Property

    Public ReadOnly Property Dtinc() As String
        Get
            Return Me.strDtinc
        End Get
    End Property

    Public ReadOnly Property Hrinc() As String
        Get
            Return Me.strHrinc
        End Get
    End Property

    Public ReadOnly Property Dtatu() As String
        Get
            Return Me.strDtatu
        End Get
    End Property

    Public ReadOnly Property Hratu() As String
        Get
            Return Me.strHratu
        End Get
    End Property

    Public ReadOnly Property Usuario() As String
        Get
            Return Me.strUsuario
        End Get
    End Property

    Public ReadOnly Property Status() As Integer
        Get
            Return Me.intStatus
        End Get
    End Property

    Public ReadOnly Property Undmat() As String
        Get
            Return Me.strUndmat
        End Get
    End Property

    Public ReadOnly Property Qtdund() As Double
        Get
            Return Me.dblQtdund
        End Get
    End Property

    Public ReadOnly Property Valincineracao() As Double
        Get
            Return Me.dblValincineracao
        End Get
    End Property

    Public ReadOnly Property Valautoclave() As Double
        Get
            Return Me.dblValautoclave
        End Get
    End Property
End Class
