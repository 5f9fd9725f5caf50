' Holds one record of capacities, dimensions, date and time strings and related codes as protected
' fields in an abstract base, and turns that record into and out of a flat XML document. The
' document has a CadastroRecipiente root with one child element per field. Two concrete classes
' share that state: basCadastroRecipiente exposes read/write properties whose string setters cut
' values to fixed lengths, and basCadastroRecipienteResumo exposes the same values read-only.
' Cloning and conversion between the two always pass through fnToXml and the XDocument
' constructor, so the writer, the reader and the field list must be changed together.
Imports System.Xml.Linq
Imports sa_glo_FuncoesGlobais

''' <summary>
''' Holds the shared fields and the XML round trip. The subclasses reach the fields directly because
''' they are Protected, and they add only properties, Clone and conversion constructors.
''' </summary>
Public MustInherit Class absCadastroRecipiente

#Region "Membros de Instância"
    ''' <summary>
    ''' There are 25 fields. Each one has an element written in fnToXml, an element read in
    ''' sbMontaPorXml and an entry in strDefinicoes, and all three follow the order of these
    ''' declarations.
    ''' </summary>
    Protected strCodigo As String
    Protected strDescricao As String
    Protected dblCapacidade_maxlt As Double
    Protected dblCapacidade_maxkg As Double
    Protected dblCapacidade_maxm3 As Double
    Protected dblAltura As Double
    Protected dblComprimento As Double
    Protected dblLargura As Double
    ''' <summary>
    ''' Dates and times are kept as plain strings and are never parsed or checked here. The only
    ''' limit on them is the length cap in the basCadastroRecipiente setters: 8 characters for dates
    ''' and 6 for times.
    ''' </summary>
    Protected strData_compra As String
    Protected strCodigo_barra As String
    Protected intSituacao As Integer
    Protected intEstado_conserv As Integer
    Protected strDtinc As String
    Protected strHrinc As String
    Protected strDtatu As String
    Protected strHratu As String
    Protected strUsuario As String
    Protected intIdcontrato As Integer
    Protected intIdcoleta As Integer
    Protected strData_saida As String
    Protected strData_retorno As String
    Protected strPlaca As String
    Protected strMotorista As String
    Protected strIdentificador As String
    Protected dblTara As Double
#End Region

#Region "Membros de Classe"
    ''' <summary>
    ''' Holds the 25 field names in upper case, in declaration order. The XML elements use mixed
    ''' case instead, such as Capacidade_maxlt, and XName matching is case-sensitive, so these
    ''' strings cannot be used as element names without changing their case.
    ''' </summary>
    Private Shared strDefinicoes As List(Of String) = {
        "CODIGO",
        "DESCRICAO",
        "CAPACIDADE_MAXLT",
        "CAPACIDADE_MAXKG",
        "CAPACIDADE_MAXM3",
        "ALTURA",
        "COMPRIMENTO",
        "LARGURA",
        "DATA_COMPRA",
        "CODIGO_BARRA",
        "SITUACAO",
        "ESTADO_CONSERV",
        "DTINC",
        "HRINC",
        "DTATU",
        "HRATU",
        "USUARIO",
        "IDCONTRATO",
        "IDCOLETA",
        "DATA_SAIDA",
        "DATA_RETORNO",
        "PLACA",
        "MOTORISTA",
        "IDENTIFICADOR",
        "TARA"
    }.ToList

#End Region

#Region "Construtores"
    ''' <summary>
    ''' Starts every string at "" and every number at 0. Calling fnToXml on a fresh object therefore
    ''' gives empty text elements and "0" for each numeric element.
    ''' </summary>
    Public Sub New()
        Try
            strCodigo = ""
            strDescricao = ""
            dblCapacidade_maxlt = 0
            dblCapacidade_maxkg = 0
            dblCapacidade_maxm3 = 0
            dblAltura = 0
            dblComprimento = 0
            dblLargura = 0
            strData_compra = ""
            strCodigo_barra = ""
            intSituacao = 0
            intEstado_conserv = 0
            strDtinc = ""
            strHrinc = ""
            strDtatu = ""
            strHratu = ""
            strUsuario = ""
            intIdcontrato = 0
            intIdcoleta = 0
            strData_saida = ""
            strData_retorno = ""
            strPlaca = ""
            strMotorista = ""
            strIdentificador = ""
            dblTara = 0

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Fills every field from the document through sbMontaPorXml. Any exception raised while
    ''' parsing is passed on to the caller, so no half-built object is returned.
    ''' </summary>
    Public Sub New(p_xmlEntrada As XDocument)
        Try
            sbMontaPorXml(p_xmlEntrada)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

#Region "Metodos de Instância"
    ''' <summary>
    ''' Builds a new document on each call. It creates the root first and then appends the 25
    ''' children in declaration order, and sbMontaPorXml reads them back by name.
    ''' </summary>
    Public Function fnToXml() As XDocument
        Try

            ' The root is created with an empty string as content. Children are then added to it
            ' through doc.Elements(...).First, which works because a document holds exactly one
            ' root element.
            Dim doc As XDocument = New XDocument(New Object() {New XElement(XName.Get("CadastroRecipiente", ""), "")})
            ' LINQ to XML ignores Nothing as content. A string field that is Nothing is therefore
            ' written as an empty element, and it reads back as "" instead of Nothing.
            doc.Elements(XName.Get("CadastroRecipiente", "")).First.Add(New XElement(XName.Get("Codigo", ""), Me.strCodigo))
            doc.Elements(XName.Get("CadastroRecipiente", "")).First.Add(New XElement(XName.Get("Descricao", ""), Me.strDescricao))
            ' LINQ to XML formats numbers with XmlConvert,
            ' independent of culture. For example, 1.5 is always written as "1.5", never
            ' "1,5". For a round trip, Globais.fnToDbl must accept that form.
            doc.Elements(XName.Get("CadastroRecipiente", "")).First.Add(New XElement(XName.Get("Capacidade_maxlt", ""), Me.dblCapacidade_maxlt))
            doc.Elements(XName.Get("CadastroRecipiente", "")).First.Add(New XElement(XName.Get("Capacidade_maxkg", ""), Me.dblCapacidade_maxkg))
            doc.Elements(XName.Get("CadastroRecipiente", "")).First.Add(New XElement(XName.Get("Capacidade_maxm3", ""), Me.dblCapacidade_maxm3))
            doc.Elements(XName.Get("CadastroRecipiente", "")).First.Add(New XElement(XName.Get("Altura", ""), Me.dblAltura))
            doc.Elements(XName.Get("CadastroRecipiente", "")).First.Add(New XElement(XName.Get("Comprimento", ""), Me.dblComprimento))
            doc.Elements(XName.Get("CadastroRecipiente", "")).First.Add(New XElement(XName.Get("Largura", ""), Me.dblLargura))
            ' String fields are written exactly as stored. A value loaded from XML was never
            ' length-checked, so it can be longer than the matching setter would allow.
            doc.Elements(XName.Get("CadastroRecipiente", "")).First.Add(New XElement(XName.Get("Data_compra", ""), Me.strData_compra))
            doc.Elements(XName.Get("CadastroRecipiente", "")).First.Add(New XElement(XName.Get("Codigo_barra", ""), Me.strCodigo_barra))
            ' Integer fields are written as plain digits, for example 3 becomes "3". On the way
            ' back they pass through fnToDbl and then CInt.
            doc.Elements(XName.Get("CadastroRecipiente", "")).First.Add(New XElement(XName.Get("Situacao", ""), Me.intSituacao))
            doc.Elements(XName.Get("CadastroRecipiente", "")).First.Add(New XElement(XName.Get("Estado_conserv", ""), Me.intEstado_conserv))
            doc.Elements(XName.Get("CadastroRecipiente", "")).First.Add(New XElement(XName.Get("Dtinc", ""), Me.strDtinc))
            doc.Elements(XName.Get("CadastroRecipiente", "")).First.Add(New XElement(XName.Get("Hrinc", ""), Me.strHrinc))
            doc.Elements(XName.Get("CadastroRecipiente", "")).First.Add(New XElement(XName.Get("Dtatu", ""), Me.strDtatu))
            doc.Elements(XName.Get("CadastroRecipiente", "")).First.Add(New XElement(XName.Get("Hratu", ""), Me.strHratu))
            doc.Elements(XName.Get("CadastroRecipiente", "")).First.Add(New XElement(XName.Get("Usuario", ""), Me.strUsuario))
            doc.Elements(XName.Get("CadastroRecipiente", "")).First.Add(New XElement(XName.Get("Idcontrato", ""), Me.intIdcontrato))
            doc.Elements(XName.Get("CadastroRecipiente", "")).First.Add(New XElement(XName.Get("Idcoleta", ""), Me.intIdcoleta))
            doc.Elements(XName.Get("CadastroRecipiente", "")).First.Add(New XElement(XName.Get("Data_saida", ""), Me.strData_saida))
            doc.Elements(XName.Get("CadastroRecipiente", "")).First.Add(New XElement(XName.Get("Data_retorno", ""), Me.strData_retorno))
            doc.Elements(XName.Get("CadastroRecipiente", "")).First.Add(New XElement(XName.Get("Placa", ""), Me.strPlaca))
            doc.Elements(XName.Get("CadastroRecipiente", "")).First.Add(New XElement(XName.Get("Motorista", ""), Me.strMotorista))
            doc.Elements(XName.Get("CadastroRecipiente", "")).First.Add(New XElement(XName.Get("Identificador", ""), Me.strIdentificador))
            doc.Elements(XName.Get("CadastroRecipiente", "")).First.Add(New XElement(XName.Get("Tara", ""), Me.dblTara))

            ' The caller gets its own document. Changing that document does not affect this
            ' object.
            Return doc
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Expects a root named CadastroRecipiente with no namespace, and child names with this exact
    ''' casing. Values are stored straight into the fields and skip the property setters, so no
    ''' length cap is applied: a 70-character Descricao stays 70 characters long.
    ''' </summary>
    Private Sub sbMontaPorXml(p_xmlEntrada As XDocument)
        Try
            ' Visual Basic's Value extension on an element sequence returns the value of the first
            ' match. A repeated element is therefore read only once, and a missing element gives
            ' Nothing.
            Me.strCodigo = p_xmlEntrada.Elements(XName.Get("CadastroRecipiente", "")).Elements(XName.Get("Codigo", "")).Value
            Me.strDescricao = p_xmlEntrada.Elements(XName.Get("CadastroRecipiente", "")).Elements(XName.Get("Descricao", "")).Value
            ' Numeric text is handed to Globais.fnToDbl. How it treats Nothing, empty or malformed
            ' text depends on that helper, and any exception it throws reaches the caller.
            Me.dblCapacidade_maxlt = Globais.fnToDbl(p_xmlEntrada.Elements(XName.Get("CadastroRecipiente", "")).Elements(XName.Get("Capacidade_maxlt", "")).Value)
            Me.dblCapacidade_maxkg = Globais.fnToDbl(p_xmlEntrada.Elements(XName.Get("CadastroRecipiente", "")).Elements(XName.Get("Capacidade_maxkg", "")).Value)
            Me.dblCapacidade_maxm3 = Globais.fnToDbl(p_xmlEntrada.Elements(XName.Get("CadastroRecipiente", "")).Elements(XName.Get("Capacidade_maxm3", "")).Value)
            Me.dblAltura = Globais.fnToDbl(p_xmlEntrada.Elements(XName.Get("CadastroRecipiente", "")).Elements(XName.Get("Altura", "")).Value)
            Me.dblComprimento = Globais.fnToDbl(p_xmlEntrada.Elements(XName.Get("CadastroRecipiente", "")).Elements(XName.Get("Comprimento", "")).Value)
            Me.dblLargura = Globais.fnToDbl(p_xmlEntrada.Elements(XName.Get("CadastroRecipiente", "")).Elements(XName.Get("Largura", "")).Value)
            Me.strData_compra = p_xmlEntrada.Elements(XName.Get("CadastroRecipiente", "")).Elements(XName.Get("Data_compra", "")).Value
            Me.strCodigo_barra = p_xmlEntrada.Elements(XName.Get("CadastroRecipiente", "")).Elements(XName.Get("Codigo_barra", "")).Value
            ' CInt rounds halves to even, so 2.5 becomes 2 and 3.5 becomes 4. A value outside the
            ' Integer range throws OverflowException, which is passed on to the caller.
            Me.intSituacao = CInt(Globais.fnToDbl(p_xmlEntrada.Elements(XName.Get("CadastroRecipiente", "")).Elements(XName.Get("Situacao", "")).Value))
            Me.intEstado_conserv = CInt(Globais.fnToDbl(p_xmlEntrada.Elements(XName.Get("CadastroRecipiente", "")).Elements(XName.Get("Estado_conserv", "")).Value))
            Me.strDtinc = p_xmlEntrada.Elements(XName.Get("CadastroRecipiente", "")).Elements(XName.Get("Dtinc", "")).Value
            Me.strHrinc = p_xmlEntrada.Elements(XName.Get("CadastroRecipiente", "")).Elements(XName.Get("Hrinc", "")).Value
            Me.strDtatu = p_xmlEntrada.Elements(XName.Get("CadastroRecipiente", "")).Elements(XName.Get("Dtatu", "")).Value
            Me.strHratu = p_xmlEntrada.Elements(XName.Get("CadastroRecipiente", "")).Elements(XName.Get("Hratu", "")).Value
            Me.strUsuario = p_xmlEntrada.Elements(XName.Get("CadastroRecipiente", "")).Elements(XName.Get("Usuario", "")).Value
            Me.intIdcontrato = CInt(Globais.fnToDbl(p_xmlEntrada.Elements(XName.Get("CadastroRecipiente", "")).Elements(XName.Get("Idcontrato", "")).Value))
            Me.intIdcoleta = CInt(Globais.fnToDbl(p_xmlEntrada.Elements(XName.Get("CadastroRecipiente", "")).Elements(XName.Get("Idcoleta", "")).Value))
            Me.strData_saida = p_xmlEntrada.Elements(XName.Get("CadastroRecipiente", "")).Elements(XName.Get("Data_saida", "")).Value
            Me.strData_retorno = p_xmlEntrada.Elements(XName.Get("CadastroRecipiente", "")).Elements(XName.Get("Data_retorno", "")).Value
            Me.strPlaca = p_xmlEntrada.Elements(XName.Get("CadastroRecipiente", "")).Elements(XName.Get("Placa", "")).Value
            Me.strMotorista = p_xmlEntrada.Elements(XName.Get("CadastroRecipiente", "")).Elements(XName.Get("Motorista", "")).Value
            Me.strIdentificador = p_xmlEntrada.Elements(XName.Get("CadastroRecipiente", "")).Elements(XName.Get("Identificador", "")).Value
            ' Tara is read last, matching the order in which it is written. Order does not matter
            ' for reading, though, because each element is found by its name.
            Me.dblTara = Globais.fnToDbl(p_xmlEntrada.Elements(XName.Get("CadastroRecipiente", "")).Elements(XName.Get("Tara", "")).Value)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

#Region "Membros de Classe"
    ''' <summary>
    ''' Returns the shared list instance itself, not a copy. An item added or removed by one caller
    ''' is seen by every other caller.
    ''' </summary>
    Public Shared ReadOnly Property Definicoes As List(Of String)
        Get
            Return strDefinicoes
        End Get
    End Property

#End Region

End Class

''' <summary>
''' Editable form of the record. String properties trim input that is too long, and numeric
''' properties store any value they are given.
''' </summary>
Public Class basCadastroRecipiente
    Inherits absCadastroRecipiente

#Region "Construtores"

    Public Sub New()
        MyBase.New
    End Sub
    Public Sub New(p_xmlEntrada As XDocument)
        MyBase.New(p_xmlEntrada)
    End Sub
    ''' <summary>
    ''' Copies a read-only record into an editable one by serialising it and parsing it again.
    ''' Because both classes share the base XML code, all 25 fields carry over.
    ''' </summary>
    Public Sub New(p_objCadastroRecipienteResumo As basCadastroRecipienteResumo)
        MyBase.New(p_objCadastroRecipienteResumo.fnToXml)
    End Sub

#End Region

#Region "Métodos Públicos"

    ''' <summary>
    ''' Makes an independent copy through the same XML round trip. As a result, Nothing strings come
    ''' back as "", and numbers come back as whatever fnToDbl returns for their XmlConvert text.
    ''' </summary>
    Public Function Clone() As basCadastroRecipiente
        Try
            Return New basCadastroRecipiente(MyBase.fnToXml)

        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region "Propriedades"
    Public Property Codigo As String
        Get
            Return Me.strCodigo
        End Get
        Set(value As String)
            ' value.Length is read before anything else, so passing Nothing throws. A 25-character
            ' code keeps only its first 20 characters.
            If value.Length > 20 Then value = value.Substring(0, 20)
            Me.strCodigo = value
        End Set
    End Property
    Public Property Descricao As String
        Get
            Return Me.strDescricao
        End Get
        Set(value As String)
            ' Descriptions are capped at 60 characters. Text of up to 60 characters is stored
            ' unchanged.
            If value.Length > 60 Then value = value.Substring(0, 60)
            Me.strDescricao = value
        End Set
    End Property
    Public Property Capacidade_maxlt As Double
        Get
            Return Me.dblCapacidade_maxlt
        End Get
        Set(value As Double)
            ' The numeric setters do no checking at all. Negative values, zero and NaN are all
            ' stored as given, and later written to XML in XmlConvert form.
            Me.dblCapacidade_maxlt = value
        End Set
    End Property
    Public Property Capacidade_maxkg As Double
        Get
            Return Me.dblCapacidade_maxkg
        End Get
        Set(value As Double)
            Me.dblCapacidade_maxkg = value
        End Set
    End Property
    Public Property Capacidade_maxm3 As Double
        Get
            Return Me.dblCapacidade_maxm3
        End Get
        Set(value As Double)
            Me.dblCapacidade_maxm3 = value
        End Set
    End Property
    Public Property Altura As Double
        Get
            Return Me.dblAltura
        End Get
        Set(value As Double)
            Me.dblAltura = value
        End Set
    End Property
    Public Property Comprimento As Double
        Get
            Return Me.dblComprimento
        End Get
        Set(value As Double)
            Me.dblComprimento = value
        End Set
    End Property
    Public Property Largura As Double
        Get
            Return Me.dblLargura
        End Get
        Set(value As Double)
            Me.dblLargura = value
        End Set
    End Property
    Public Property Data_compra As String
        Get
            Return Me.strData_compra
        End Get
        Set(value As String)
            ' Cut to 8 characters. A 10-character date string keeps its first 8 characters, even
            ' if that drops part of the value.
            If value.Length > 8 Then value = value.Substring(0, 8)
            Me.strData_compra = value
        End Set
    End Property
    Public Property Codigo_barra As String
        Get
            Return Me.strCodigo_barra
        End Get
        Set(value As String)
            ' Barcodes follow the same 20-character limit as Codigo.
            If value.Length > 20 Then value = value.Substring(0, 20)
            Me.strCodigo_barra = value
        End Set
    End Property
    Public Property Situacao As Integer
        Get
            Return Me.intSituacao
        End Get
        Set(value As Integer)
            ' Situacao and Estado_conserv accept any Integer. No range or set of allowed values is
            ' enforced here.
            Me.intSituacao = value
        End Set
    End Property
    Public Property Estado_conserv As Integer
        Get
            Return Me.intEstado_conserv
        End Get
        Set(value As Integer)
            Me.intEstado_conserv = value
        End Set
    End Property
    Public Property Dtinc As String
        Get
            Return Me.strDtinc
        End Get
        Set(value As String)
            ' The inclusion date (Dtinc) and update date (Dtatu) use the same 8-character cap as
            ' the other date fields.
            If value.Length > 8 Then value = value.Substring(0, 8)
            Me.strDtinc = value
        End Set
    End Property
    Public Property Hrinc As String
        Get
            Return Me.strHrinc
        End Get
        Set(value As String)
            ' Time strings are capped at 6 characters. A value such as "12:30:45" becomes
            ' "12:30:".
            If value.Length > 6 Then value = value.Substring(0, 6)
            Me.strHrinc = value
        End Set
    End Property
    Public Property Dtatu As String
        Get
            Return Me.strDtatu
        End Get
        Set(value As String)
            If value.Length > 8 Then value = value.Substring(0, 8)
            Me.strDtatu = value
        End Set
    End Property
    Public Property Hratu As String
        Get
            Return Me.strHratu
        End Get
        Set(value As String)
            If value.Length > 6 Then value = value.Substring(0, 6)
            Me.strHratu = value
        End Set
    End Property
    Public Property Usuario As String
        Get
            Return Me.strUsuario
        End Get
        Set(value As String)
            ' User names are capped at 25 characters.
            If value.Length > 25 Then value = value.Substring(0, 25)
            Me.strUsuario = value
        End Set
    End Property
    Public Property Idcontrato As Integer
        Get
            Return Me.intIdcontrato
        End Get
        Set(value As Integer)
            ' Id values are stored as given. After an XML round trip they return through fnToDbl
            ' and CInt.
            Me.intIdcontrato = value
        End Set
    End Property
    Public Property Idcoleta As Integer
        Get
            Return Me.intIdcoleta
        End Get
        Set(value As Integer)
            Me.intIdcoleta = value
        End Set
    End Property
    Public Property Data_saida As String
        Get
            Return Me.strData_saida
        End Get
        Set(value As String)
            ' Data_saida and Data_retorno share the 8-character date cap. No check is made that
            ' one comes before the other.
            If value.Length > 8 Then value = value.Substring(0, 8)
            Me.strData_saida = value
        End Set
    End Property
    Public Property Data_retorno As String
        Get
            Return Me.strData_retorno
        End Get
        Set(value As String)
            If value.Length > 8 Then value = value.Substring(0, 8)
            Me.strData_retorno = value
        End Set
    End Property
    Public Property Placa As String
        Get
            Return Me.strPlaca
        End Get
        Set(value As String)
            ' Placa is capped at 10 characters.
            If value.Length > 10 Then value = value.Substring(0, 10)
            Me.strPlaca = value
        End Set
    End Property
    Public Property Motorista As String
        Get
            Return Me.strMotorista
        End Get
        Set(value As String)
            ' Motorista is capped at 40 characters.
            If value.Length > 40 Then value = value.Substring(0, 40)
            Me.strMotorista = value
        End Set
    End Property
    Public Property Identificador As String
        Get
            Return Me.strIdentificador
        End Get
        Set(value As String)
            ' Identificador is capped at 20 characters.
            If value.Length > 20 Then value = value.Substring(0, 20)
            Me.strIdentificador = value
        End Set
    End Property
    Public Property Tara As Double
        Get
            Return Me.dblTara
        End Get
        Set(value As Double)
            ' Tara is stored like the other Double values, with no range check.
            Me.dblTara = value
        End Set
    End Property


#End Region

End Class
''' <summary>
''' Read-only view of the same record. Its state can be set only through the XML constructor or by
''' conversion from a basCadastroRecipiente, so the parameterless constructor produces an empty
''' record that stays empty.
''' </summary>
Public Class basCadastroRecipienteResumo
    Inherits absCadastroRecipiente

#Region "Construtores"

    Public Sub New()
        MyBase.New
    End Sub
    Public Sub New(p_xmlEntrada As XDocument)
        MyBase.New(p_xmlEntrada)
    End Sub
    ''' <summary>
    ''' Builds a read-only snapshot of an editable record through XML. Later edits to the source
    ''' object are not seen by the snapshot.
    ''' </summary>
    Public Sub New(p_objCadastroRecipiente As basCadastroRecipiente)
        MyBase.New(p_objCadastroRecipiente.fnToXml)
    End Sub

#End Region

#Region "Métodos Públicos"

    ''' <summary>
    ''' Same XML round-trip copy as basCadastroRecipiente.Clone, but it returns the read-only type.
    ''' </summary>
    Public Function Clone() As basCadastroRecipienteResumo
        Try
            Return New basCadastroRecipienteResumo(MyBase.fnToXml)

        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region "Propriedades"
    ''' <summary>
    ''' Each getter returns its field directly. Since values here come only from XML, nothing limits
    ''' their length.
    ''' </summary>
    Public ReadOnly Property Codigo As String
        Get
            Return Me.strCodigo
        End Get
    End Property
    Public ReadOnly Property Descricao As String
        Get
            Return Me.strDescricao
        End Get
    End Property
    Public ReadOnly Property Capacidade_maxlt As Double
        Get
            Return Me.dblCapacidade_maxlt
        End Get
    End Property
    Public ReadOnly Property Capacidade_maxkg As Double
        Get
            Return Me.dblCapacidade_maxkg
        End Get
    End Property
    Public ReadOnly Property Capacidade_maxm3 As Double
        Get
            Return Me.dblCapacidade_maxm3
        End Get
    End Property
    Public ReadOnly Property Altura As Double
        Get
            Return Me.dblAltura
        End Get
    End Property
    Public ReadOnly Property Comprimento As Double
        Get
            Return Me.dblComprimento
        End Get
    End Property
    Public ReadOnly Property Largura As Double
        Get
            Return Me.dblLargura
        End Get
    End Property
    Public ReadOnly Property Data_compra As String
        Get
            Return Me.strData_compra
        End Get
    End Property
    Public ReadOnly Property Codigo_barra As String
        Get
            Return Me.strCodigo_barra
        End Get
    End Property
    Public ReadOnly Property Situacao As Integer
        Get
            Return Me.intSituacao
        End Get
    End Property
    Public ReadOnly Property Estado_conserv As Integer
        Get
            Return Me.intEstado_conserv
        End Get
    End Property
    Public ReadOnly Property Dtinc As String
        Get
            Return Me.strDtinc
        End Get
    End Property
    Public ReadOnly Property Hrinc As String
        Get
            Return Me.strHrinc
        End Get
    End Property
    Public ReadOnly Property Dtatu As String
        Get
            Return Me.strDtatu
        End Get
    End Property
    Public ReadOnly Property Hratu As String
        Get
            Return Me.strHratu
        End Get
    End Property
    Public ReadOnly Property Usuario As String
        Get
            Return Me.strUsuario
        End Get
    End Property
    Public ReadOnly Property Idcontrato As Integer
        Get
            Return Me.intIdcontrato
        End Get
    End Property
    Public ReadOnly Property Idcoleta As Integer
        Get
            Return Me.intIdcoleta
        End Get
    End Property
    Public ReadOnly Property Data_saida As String
        Get
            Return Me.strData_saida
        End Get
    End Property
    Public ReadOnly Property Data_retorno As String
        Get
            Return Me.strData_retorno
        End Get
    End Property
    Public ReadOnly Property Placa As String
        Get
            Return Me.strPlaca
        End Get
    End Property
    Public ReadOnly Property Motorista As String
        Get
            Return Me.strMotorista
        End Get
    End Property
    ''' <summary>
    ''' Like the other getters, this one can return "" for a field that was Nothing in the record it
    ''' was converted from.
    ''' </summary>
    Public ReadOnly Property Identificador As String
        Get
            Return Me.strIdentificador
        End Get
    End Property
    Public ReadOnly Property Tara As Double
        Get
            Return Me.dblTara
        End Get
    End Property


#End Region

End Class
