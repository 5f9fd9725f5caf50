' Holds one record as fifty-four string fields and converts it to and from an XML document whose
' root element is Dado, with one child element per field named after its property. The constructor
' that takes an XDocument fills the fields through sbMontaPorXml. fnToXml writes the fields back
' into a new document, and Clone chains the two, so a copy is made by a full XML round trip. The
' parameterless constructor starts every field as an empty string. Each method rethrows any
' exception it catches, so read and build failures reach the caller.
Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Serialization


''' <summary>
''' The fields form six single values (txEmpresa, txPlaca, txQuilometragem, txRota, txData,
''' txMotorista) and eight groups of six numbered slots (txTipo, txOs, txNCacamba, txCliente,
''' txLocalColeta, txReferencia, txContato, txTelefone). In each group the unsuffixed name is the
''' first slot and suffixes 1 to 5 follow. A new field must be added in five places: the private
''' field, its property, New(), sbMontaPorXml and fnToXml. If it is left out of either XML method,
''' Clone does not carry it over.
''' </summary>
Public Class basDadosOrdemServicoRota
    '*********************************************************************************
    '*** Variavel - txTipo
    '*********************************************************************************
    Private strtxTipo As String
    ''' <summary>
    ''' Like every property here, the setter stores the value as given, with no trimming, validation
    ''' or conversion. Nothing is accepted, and fnToXml later writes Nothing as an empty element.
    ''' </summary>
    Public Property txTipo() As String
        Get
            Return strtxTipo
        End Get
        Set(ByVal Value As String)
            strtxTipo = Value
        End Set
    End Property
    '*********************************************************************************
    '*** Variavel - txTipo1
    '*********************************************************************************
    Private strtxTipo1 As String
    ''' <summary>
    ''' The property name and the XML element name are separate literals. Renaming this property
    ''' does not change the txTipo1 element, but editing the name in only one of sbMontaPorXml and
    ''' fnToXml breaks the round trip for this field.
    ''' </summary>
    Public Property txTipo1() As String
        Get
            Return strtxTipo1
        End Get
        Set(ByVal Value As String)
            strtxTipo1 = Value
        End Set
    End Property
    '*********************************************************************************
    '*** Variavel - txTipo2
    '*********************************************************************************
    Private strtxTipo2 As String
    ''' <summary>
    ''' txTipo2 to txTipo5 are declared next to txTipo and txTipo1, but each method handles them in
    ''' a separate block from the first two slots.
    ''' </summary>
    Public Property txTipo2() As String
        Get
            Return strtxTipo2
        End Get
        Set(ByVal Value As String)
            strtxTipo2 = Value
        End Set
    End Property  '*********************************************************************************
    '*** Variavel - txTipo3
    '*********************************************************************************
    Private strtxTipo3 As String
    Public Property txTipo3() As String
        Get
            Return strtxTipo3
        End Get
        Set(ByVal Value As String)
            strtxTipo3 = Value
        End Set
    End Property  '*********************************************************************************
    '*** Variavel - txTipo4
    '*********************************************************************************
    Private strtxTipo4 As String
    Public Property txTipo4() As String
        Get
            Return strtxTipo4
        End Get
        Set(ByVal Value As String)
            strtxTipo4 = Value
        End Set
    End Property  '*********************************************************************************
    '*** Variavel - txTipo5
    '*********************************************************************************
    Private strtxTipo5 As String
    Public Property txTipo5() As String
        Get
            Return strtxTipo5
        End Get
        Set(ByVal Value As String)
            strtxTipo5 = Value
        End Set
    End Property




    '*********************************************************************************
    '*** Variavel - txEmpresa
    '*********************************************************************************
    Private strtxEmpresa As String
    ''' <summary>
    ''' txEmpresa is the first element fnToXml writes. It and the five fields after it have no
    ''' numbered variants.
    ''' </summary>
    Public Property txEmpresa() As String
        Get
            Return strtxEmpresa
        End Get
        Set(ByVal Value As String)
            strtxEmpresa = Value
        End Set
    End Property
    '*********************************************************************************
    '*** Variavel - txPlaca
    '*********************************************************************************
    Private strtxPlaca As String
    Public Property txPlaca() As String
        Get
            Return strtxPlaca
        End Get
        Set(ByVal Value As String)
            strtxPlaca = Value
        End Set
    End Property
    '*********************************************************************************
    '*** Variavel - txQuilometragem
    '*********************************************************************************
    Private strtxQuilometragem As String
    ''' <summary>
    ''' The value is kept as text and never parsed as a number here, so whatever format the caller
    ''' stores is written back unchanged, and an empty string is a valid value.
    ''' </summary>
    Public Property txQuilometragem() As String
        Get
            Return strtxQuilometragem
        End Get
        Set(ByVal Value As String)
            strtxQuilometragem = Value
        End Set
    End Property
    '*********************************************************************************
    '*** Variavel - txRota
    '*********************************************************************************
    Private strtxRota As String
    Public Property txRota() As String
        Get
            Return strtxRota
        End Get
        Set(ByVal Value As String)
            strtxRota = Value
        End Set
    End Property
    '*********************************************************************************
    '*** Variavel - txData
    '*********************************************************************************
    Private strtxData As String
    ''' <summary>
    ''' The value is stored as text rather than as a date, and no culture or format is applied here,
    ''' so the XML holds exactly the string the caller set.
    ''' </summary>
    Public Property txData() As String
        Get
            Return strtxData
        End Get
        Set(ByVal Value As String)
            strtxData = Value
        End Set
    End Property
    '*********************************************************************************
    '*** Variavel - txMotorista
    '*********************************************************************************
    Private strtxMotorista As String
    Public Property txMotorista() As String
        Get
            Return strtxMotorista
        End Get
        Set(ByVal Value As String)
            strtxMotorista = Value
        End Set
    End Property
    '*********************************************************************************
    '*** Variavel - txOs
    '*********************************************************************************
    Private strtxOs As String
    ''' <summary>
    ''' txOs is slot 0 of its group, and txOs1 to txOs5 make six slots in all. The same numbering is
    ''' used by txNCacamba, txCliente, txLocalColeta, txReferencia, txContato and txTelefone.
    ''' Nothing in this class checks that slots with the same number are filled together or that
    ''' lower slots are filled first.
    ''' </summary>
    Public Property txOs() As String
        Get
            Return strtxOs
        End Get
        Set(ByVal Value As String)
            strtxOs = Value
        End Set
    End Property
    '*********************************************************************************
    '*** Variavel - txNCacamba
    '*********************************************************************************
    Private strtxNCacamba As String
    Public Property txNCacamba() As String
        Get
            Return strtxNCacamba
        End Get
        Set(ByVal Value As String)
            strtxNCacamba = Value
        End Set
    End Property
    '*********************************************************************************
    '*** Variavel - txCliente
    '*********************************************************************************
    Private strtxCliente As String
    Public Property txCliente() As String
        Get
            Return strtxCliente
        End Get
        Set(ByVal Value As String)
            strtxCliente = Value
        End Set
    End Property
    '*********************************************************************************
    '*** Variavel - txLocalColeta
    '*********************************************************************************
    Private strtxLocalColeta As String
    Public Property txLocalColeta() As String
        Get
            Return strtxLocalColeta
        End Get
        Set(ByVal Value As String)
            strtxLocalColeta = Value
        End Set
    End Property
    '*********************************************************************************
    '*** Variavel - txReferencia
    '*********************************************************************************
    Private strtxReferencia As String
    Public Property txReferencia() As String
        Get
            Return strtxReferencia
        End Get
        Set(ByVal Value As String)
            strtxReferencia = Value
        End Set
    End Property
    '*********************************************************************************
    '*** Variavel - txContato
    '*********************************************************************************
    Private strtxContato As String
    Public Property txContato() As String
        Get
            Return strtxContato
        End Get
        Set(ByVal Value As String)
            strtxContato = Value
        End Set
    End Property
    '*********************************************************************************
    '*** Variavel - txTelefone
    '*********************************************************************************
    Private strtxTelefone As String
    ''' <summary>
    ''' txTelefone is slot 0 of its group. fnToXml writes slots 0 and 1 of this group before the
    ''' txTipo elements and slots 2 to 5 after them.
    ''' </summary>
    Public Property txTelefone() As String
        Get
            Return strtxTelefone
        End Get
        Set(ByVal Value As String)
            strtxTelefone = Value
        End Set
    End Property

    '*********************************************************************************
    '*** Variavel - txOs1
    '*********************************************************************************
    Private strtxOs1 As String
    ''' <summary>
    ''' The slot 1 fields from here through txTelefone1 are read and written as one block right
    ''' after the slot 0 fields, field by field in the same order as slot 0.
    ''' </summary>
    Public Property txOs1() As String
        Get
            Return strtxOs1
        End Get
        Set(ByVal Value As String)
            strtxOs1 = Value
        End Set
    End Property
    '*********************************************************************************
    '*** Variavel - txNCacamba1
    '*********************************************************************************
    Private strtxNCacamba1 As String
    Public Property txNCacamba1() As String
        Get
            Return strtxNCacamba1
        End Get
        Set(ByVal Value As String)
            strtxNCacamba1 = Value
        End Set
    End Property
    '*********************************************************************************
    '*** Variavel - txCliente1
    '*********************************************************************************
    Private strtxCliente1 As String
    Public Property txCliente1() As String
        Get
            Return strtxCliente1
        End Get
        Set(ByVal Value As String)
            strtxCliente1 = Value
        End Set
    End Property
    '*********************************************************************************
    '*** Variavel - txLocalColeta1
    '*********************************************************************************
    Private strtxLocalColeta1 As String
    Public Property txLocalColeta1() As String
        Get
            Return strtxLocalColeta1
        End Get
        Set(ByVal Value As String)
            strtxLocalColeta1 = Value
        End Set
    End Property
    '*********************************************************************************
    '*** Variavel - txReferencia1
    '*********************************************************************************
    Private strtxReferencia1 As String
    Public Property txReferencia1() As String
        Get
            Return strtxReferencia1
        End Get
        Set(ByVal Value As String)
            strtxReferencia1 = Value
        End Set
    End Property
    '*********************************************************************************
    '*** Variavel - txContato1
    '*********************************************************************************
    Private strtxContato1 As String
    Public Property txContato1() As String
        Get
            Return strtxContato1
        End Get
        Set(ByVal Value As String)
            strtxContato1 = Value
        End Set
    End Property
    '*********************************************************************************
    '*** Variavel - txTelefone1
    '*********************************************************************************
    Private strtxTelefone1 As String
    Public Property txTelefone1() As String
        Get
            Return strtxTelefone1
        End Get
        Set(ByVal Value As String)
            strtxTelefone1 = Value
        End Set
    End Property


    '*********************************************************************************
    '*** Variavel - txTelefone2
    '*********************************************************************************
    Private strtxTelefone2 As String
    ''' <summary>
    ''' txTelefone2 to txTelefone5 are read right after txTipo1 in sbMontaPorXml. They are written
    ''' after all six txTipo elements in fnToXml.
    ''' </summary>
    Public Property txTelefone2() As String
        Get
            Return strtxTelefone2
        End Get
        Set(ByVal Value As String)
            strtxTelefone2 = Value
        End Set
    End Property  '*********************************************************************************
    '*** Variavel - txTelefone3
    '*********************************************************************************
    Private strtxTelefone3 As String
    Public Property txTelefone3() As String
        Get
            Return strtxTelefone3
        End Get
        Set(ByVal Value As String)
            strtxTelefone3 = Value
        End Set
    End Property  '*********************************************************************************
    '*** Variavel - txTelefone4
    '*********************************************************************************
    Private strtxTelefone4 As String
    Public Property txTelefone4() As String
        Get
            Return strtxTelefone4
        End Get
        Set(ByVal Value As String)
            strtxTelefone4 = Value
        End Set
    End Property  '*********************************************************************************
    '*** Variavel - txTelefone5
    '*********************************************************************************
    Private strtxTelefone5 As String
    Public Property txTelefone5() As String
        Get
            Return strtxTelefone5
        End Get
        Set(ByVal Value As String)
            strtxTelefone5 = Value
        End Set
    End Property

    '' os 2
    Private strtxOs2 As String
    ''' <summary>
    ''' From slot 2 on, each method handles the remaining slots group by group: all of txOs2 to
    ''' txOs5, then all of txNCacamba2 to txNCacamba5, and so on. Slots 0 and 1 are instead handled
    ''' field by field.
    ''' </summary>
    Public Property txOs2() As String
        Get
            Return strtxOs2
        End Get
        Set(ByVal Value As String)
            strtxOs2 = Value
        End Set
    End Property  '*********************************************************************************
    '*** Variavel - txOs3
    '*********************************************************************************
    Private strtxOs3 As String
    Public Property txOs3() As String
        Get
            Return strtxOs3
        End Get
        Set(ByVal Value As String)
            strtxOs3 = Value
        End Set
    End Property  '*********************************************************************************
    '*** Variavel - txOs4
    '*********************************************************************************
    Private strtxOs4 As String
    Public Property txOs4() As String
        Get
            Return strtxOs4
        End Get
        Set(ByVal Value As String)
            strtxOs4 = Value
        End Set
    End Property  '*********************************************************************************
    '*** Variavel - txOs5
    '*********************************************************************************
    Private strtxOs5 As String
    Public Property txOs5() As String
        Get
            Return strtxOs5
        End Get
        Set(ByVal Value As String)
            strtxOs5 = Value
        End Set
    End Property

    '*********************************************************************************
    'N cacamba
    '*********************************************************************************

    Private strtxNCacamba2 As String
    ''' <summary>
    ''' txNCacamba2 to txNCacamba5 follow the txOs slots in every method, and their elements use
    ''' exactly these names.
    ''' </summary>
    Public Property txNCacamba2() As String
        Get
            Return strtxNCacamba2
        End Get
        Set(ByVal Value As String)
            strtxNCacamba2 = Value
        End Set
    End Property
    '*********************************************************************************
    '*** Variavel - txNCacamba3
    '*********************************************************************************
    Private strtxNCacamba3 As String
    Public Property txNCacamba3() As String
        Get
            Return strtxNCacamba3
        End Get
        Set(ByVal Value As String)
            strtxNCacamba3 = Value
        End Set
    End Property
    '*********************************************************************************
    '*** Variavel - txNCacamba4
    '*********************************************************************************
    Private strtxNCacamba4 As String
    Public Property txNCacamba4() As String
        Get
            Return strtxNCacamba4
        End Get
        Set(ByVal Value As String)
            strtxNCacamba4 = Value
        End Set
    End Property
    '*********************************************************************************
    '*** Variavel - txNCacamba5
    '*********************************************************************************
    Private strtxNCacamba5 As String
    Public Property txNCacamba5() As String
        Get
            Return strtxNCacamba5
        End Get
        Set(ByVal Value As String)
            strtxNCacamba5 = Value
        End Set
    End Property

    '*********************************************************************************
    '*** Variavel - txCliente2
    '*********************************************************************************
    Private strtxCliente2 As String
    ''' <summary>
    ''' txCliente2 to txCliente5 carry no formatting or length rule here, and the text round-trips
    ''' through XML unchanged.
    ''' </summary>
    Public Property txCliente2() As String
        Get
            Return strtxCliente2
        End Get
        Set(ByVal Value As String)
            strtxCliente2 = Value
        End Set
    End Property
    '*********************************************************************************
    '*** Variavel - txCliente3
    '*********************************************************************************
    Private strtxCliente3 As String
    Public Property txCliente3() As String
        Get
            Return strtxCliente3
        End Get
        Set(ByVal Value As String)
            strtxCliente3 = Value
        End Set
    End Property
    '*********************************************************************************
    '*** Variavel - txCliente4
    '*********************************************************************************
    Private strtxCliente4 As String
    Public Property txCliente4() As String
        Get
            Return strtxCliente4
        End Get
        Set(ByVal Value As String)
            strtxCliente4 = Value
        End Set
    End Property
    '*********************************************************************************
    '*** Variavel - txCliente5
    '*********************************************************************************
    Private strtxCliente5 As String
    Public Property txCliente5() As String
        Get
            Return strtxCliente5
        End Get
        Set(ByVal Value As String)
            strtxCliente5 = Value
        End Set
    End Property

    '*********************************************************************************
    '*** Variavel - txLocalColeta2
    '*********************************************************************************
    Private strtxLocalColeta2 As String
    ''' <summary>
    ''' txLocalColeta2 to txLocalColeta5 are read and written under element names identical to these
    ''' property names.
    ''' </summary>
    Public Property txLocalColeta2() As String
        Get
            Return strtxLocalColeta2
        End Get
        Set(ByVal Value As String)
            strtxLocalColeta2 = Value
        End Set
    End Property
    '*********************************************************************************
    '*** Variavel - txLocalColeta3
    '*********************************************************************************
    Private strtxLocalColeta3 As String
    Public Property txLocalColeta3() As String
        Get
            Return strtxLocalColeta3
        End Get
        Set(ByVal Value As String)
            strtxLocalColeta3 = Value
        End Set
    End Property
    '*********************************************************************************
    '*** Variavel - txLocalColeta4
    '*********************************************************************************
    Private strtxLocalColeta4 As String
    Public Property txLocalColeta4() As String
        Get
            Return strtxLocalColeta4
        End Get
        Set(ByVal Value As String)
            strtxLocalColeta4 = Value
        End Set
    End Property
    '*********************************************************************************
    '*** Variavel - txLocalColeta5
    '*********************************************************************************
    Private strtxLocalColeta5 As String
    Public Property txLocalColeta5() As String
        Get
            Return strtxLocalColeta5
        End Get
        Set(ByVal Value As String)
            strtxLocalColeta5 = Value
        End Set
    End Property

    '*********************************************************************************
    '*** Variavel - txReferencia2
    '*********************************************************************************
    Private strtxReferencia2 As String
    ''' <summary>
    ''' txReferencia2 to txReferencia5 follow the txLocalColeta slots in New, sbMontaPorXml and
    ''' fnToXml alike.
    ''' </summary>
    Public Property txReferencia2() As String
        Get
            Return strtxReferencia2
        End Get
        Set(ByVal Value As String)
            strtxReferencia2 = Value
        End Set
    End Property
    '*********************************************************************************
    '*** Variavel - txReferencia3
    '*********************************************************************************
    Private strtxReferencia3 As String
    Public Property txReferencia3() As String
        Get
            Return strtxReferencia3
        End Get
        Set(ByVal Value As String)
            strtxReferencia3 = Value
        End Set
    End Property
    '*********************************************************************************
    '*** Variavel - txReferencia4
    '*********************************************************************************
    Private strtxReferencia4 As String
    Public Property txReferencia4() As String
        Get
            Return strtxReferencia4
        End Get
        Set(ByVal Value As String)
            strtxReferencia4 = Value
        End Set
    End Property
    '*********************************************************************************
    '*** Variavel - txReferencia5
    '*********************************************************************************
    Private strtxReferencia5 As String
    Public Property txReferencia5() As String
        Get
            Return strtxReferencia5
        End Get
        Set(ByVal Value As String)
            strtxReferencia5 = Value
        End Set
    End Property
    '*********************************************************************************
    '*** Variavel - txContato2
    '*********************************************************************************
    Private strtxContato2 As String
    ''' <summary>
    ''' Both XML methods handle this group in the order 2, 5, 3, 4. Reading matches elements by
    ''' name, so the order has no effect on parsing, but the written document lists txContato5
    ''' before txContato3.
    ''' </summary>
    Public Property txContato2() As String
        Get
            Return strtxContato2
        End Get
        Set(ByVal Value As String)
            strtxContato2 = Value
        End Set
    End Property
    '*********************************************************************************
    '*** Variavel - txContato3
    '*********************************************************************************
    Private strtxContato3 As String
    Public Property txContato3() As String
        Get
            Return strtxContato3
        End Get
        Set(ByVal Value As String)
            strtxContato3 = Value
        End Set
    End Property
    '*********************************************************************************
    '*** Variavel - txContato4
    '*********************************************************************************
    Private strtxContato4 As String
    Public Property txContato4() As String
        Get
            Return strtxContato4
        End Get
        Set(ByVal Value As String)
            strtxContato4 = Value
        End Set
    End Property
    '*********************************************************************************
    '*** Variavel - txContato5
    '*********************************************************************************
    Private strtxContato5 As String
    Public Property txContato5() As String
        Get
            Return strtxContato5
        End Get
        Set(ByVal Value As String)
            strtxContato5 = Value
        End Set
    End Property


    ''' <summary>
    ''' Sets each of the fifty-four fields to an empty string. An instance built this way serializes
    ''' through fnToXml with every element present and empty, and no property returns Nothing until
    ''' a caller assigns it.
    ''' </summary>
    Public Sub New()
        Try
            ' The order of these assignments has no effect, because each one targets its own
            ' field.
            strtxEmpresa = ""
            strtxPlaca = ""
            strtxQuilometragem = ""
            strtxRota = ""
            strtxData = ""
            strtxMotorista = ""
            strtxOs = ""
            strtxNCacamba = ""
            strtxCliente = ""
            strtxLocalColeta = ""
            strtxReferencia = ""
            strtxContato = ""
            strtxTelefone = ""

                ' txTipo and txTipo1 are reset here among the slot 1 fields, while txTipo2 to
                ' txTipo5 are reset further down.
                strtxTipo = ""
                strtxOs1 = ""
                strtxNCacamba1 = ""
                strtxCliente1 = ""
                strtxLocalColeta1 = ""
                strtxReferencia1 = ""
                strtxContato1 = ""
                strtxTipo1 = ""
                strtxTelefone1 = ""

                ' The remaining slots are reset group by group. A field missing from this list
                ' would start as Nothing, unlike the others, and fnToXml would then write it as an
                ' empty element.
                strtxTelefone2 = ""
                strtxTelefone3 = ""
                strtxTelefone4 = ""
                strtxTelefone5 = ""

                strtxTipo2 = ""
                strtxTipo3 = ""
                strtxTipo4 = ""
                strtxTipo5 = ""

                strtxOs2 = ""
                strtxOs3 = ""
                strtxOs4 = ""
                strtxOs5 = ""

                strtxNCacamba2 = ""
                strtxNCacamba3 = ""
                strtxNCacamba4 = ""
                strtxNCacamba5 = ""

                strtxCliente2 = ""
                strtxCliente3 = ""
                strtxCliente4 = ""
                strtxCliente5 = ""

                strtxLocalColeta2 = ""
                strtxLocalColeta3 = ""
                strtxLocalColeta4 = ""
                strtxLocalColeta5 = ""

                strtxReferencia2 = ""
                strtxReferencia3 = ""
                strtxReferencia4 = ""
                strtxReferencia5 = ""

                strtxContato2 = ""
                strtxContato3 = ""
                strtxContato4 = ""
                strtxContato5 = ""
            Catch ex As Exception
            ' Rethrows so that any failure reaches the code constructing the object.
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds an instance from XML such as the output of fnToXml. sbMontaPorXml is the only
    ''' initialization on this path, so a field whose element is missing is left as Nothing rather
    ''' than an empty string.
    ''' </summary>
    Public Sub New(ByVal p_xmlEntrada As XDocument)
        Try
            'Monta as Variaveis com os Dados do XML
            Call sbMontaPorXml(p_xmlEntrada)
        Catch ex As Exception
            ' Passes any exception raised while reading the document on to the caller.
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Copies each child of the root Dado element into the field of the same name. On each line,
    ''' .&lt;Dado&gt; yields the document root only if that root is named Dado, .&lt;txName&gt; then
    ''' yields that root's direct children with that name, and .Value returns the text of the first
    ''' match. If the root has another name or an element is absent, the collection is empty and
    ''' .Value gives Nothing instead of throwing. A document with the wrong root therefore produces
    ''' an object whose fields are all Nothing. Names are matched case-sensitively.
    ''' </summary>
    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)
        Try
            ' Worked example: for <Dado><txPlaca>X1</txPlaca></Dado>, this line sets strtxEmpresa
            ' to Nothing and the next sets strtxPlaca to "X1". An element written as <txPlaca/>
            ' gives "". If txPlaca appears twice, only the first one is used, and text nested in
            ' child elements is joined into the value.
            strtxEmpresa = p_xmlEntrada.<Dado>.<txEmpresa>.Value
            strtxPlaca = p_xmlEntrada.<Dado>.<txPlaca>.Value
            strtxQuilometragem = p_xmlEntrada.<Dado>.<txQuilometragem>.Value
            strtxRota = p_xmlEntrada.<Dado>.<txRota>.Value
            strtxData = p_xmlEntrada.<Dado>.<txData>.Value
            strtxMotorista = p_xmlEntrada.<Dado>.<txMotorista>.Value
            strtxOs = p_xmlEntrada.<Dado>.<txOs>.Value
            strtxNCacamba = p_xmlEntrada.<Dado>.<txNCacamba>.Value
            strtxCliente = p_xmlEntrada.<Dado>.<txCliente>.Value
            strtxLocalColeta = p_xmlEntrada.<Dado>.<txLocalColeta>.Value
            strtxReferencia = p_xmlEntrada.<Dado>.<txReferencia>.Value
            strtxContato = p_xmlEntrada.<Dado>.<txContato>.Value
            strtxTelefone = p_xmlEntrada.<Dado>.<txTelefone>.Value
                ' Each line reads by name, so where a field sits in this list has no effect. Here
                ' txTipo and txTipo1 are read among the slot 1 fields.
                strtxTipo = p_xmlEntrada.<Dado>.<txTipo>.Value
                strtxOs1 = p_xmlEntrada.<Dado>.<txOs1>.Value
                strtxNCacamba1 = p_xmlEntrada.<Dado>.<txNCacamba1>.Value
                strtxCliente1 = p_xmlEntrada.<Dado>.<txCliente1>.Value
                strtxLocalColeta1 = p_xmlEntrada.<Dado>.<txLocalColeta1>.Value
                strtxReferencia1 = p_xmlEntrada.<Dado>.<txReferencia1>.Value
                strtxContato1 = p_xmlEntrada.<Dado>.<txContato1>.Value
                strtxTelefone1 = p_xmlEntrada.<Dado>.<txTelefone1>.Value
                strtxTipo1 = p_xmlEntrada.<Dado>.<txTipo1>.Value

                '''''' Telefones

                strtxTelefone2 = p_xmlEntrada.<Dado>.<txTelefone2>.Value
                strtxTelefone3 = p_xmlEntrada.<Dado>.<txTelefone3>.Value
                strtxTelefone4 = p_xmlEntrada.<Dado>.<txTelefone4>.Value
                strtxTelefone5 = p_xmlEntrada.<Dado>.<txTelefone5>.Value


                strtxTipo2 = p_xmlEntrada.<Dado>.<txTipo2>.Value
                strtxTipo3 = p_xmlEntrada.<Dado>.<txTipo3>.Value
                strtxTipo4 = p_xmlEntrada.<Dado>.<txTipo4>.Value
                strtxTipo5 = p_xmlEntrada.<Dado>.<txTipo5>.Value


                ''''' Ordem de Servico '''''''''

                strtxOs2 = p_xmlEntrada.<Dado>.<txOs2>.Value
                strtxOs3 = p_xmlEntrada.<Dado>.<txOs3>.Value
                strtxOs4 = p_xmlEntrada.<Dado>.<txOs4>.Value
                strtxOs5 = p_xmlEntrada.<Dado>.<txOs5>.Value


                strtxNCacamba2 = p_xmlEntrada.<Dado>.<txNCacamba2>.Value
                strtxNCacamba3 = p_xmlEntrada.<Dado>.<txNCacamba3>.Value
                strtxNCacamba4 = p_xmlEntrada.<Dado>.<txNCacamba4>.Value
                strtxNCacamba5 = p_xmlEntrada.<Dado>.<txNCacamba5>.Value

                'Cliente
                strtxCliente2 = p_xmlEntrada.<Dado>.<txCliente2>.Value
                strtxCliente3 = p_xmlEntrada.<Dado>.<txCliente3>.Value
                strtxCliente4 = p_xmlEntrada.<Dado>.<txCliente4>.Value
                strtxCliente5 = p_xmlEntrada.<Dado>.<txCliente5>.Value

                'Local de Coleta
                strtxLocalColeta2 = p_xmlEntrada.<Dado>.<txLocalColeta2>.Value
                strtxLocalColeta3 = p_xmlEntrada.<Dado>.<txLocalColeta3>.Value
                strtxLocalColeta4 = p_xmlEntrada.<Dado>.<txLocalColeta4>.Value
                strtxLocalColeta5 = p_xmlEntrada.<Dado>.<txLocalColeta5>.Value


                'Referencias

                strtxReferencia2 = p_xmlEntrada.<Dado>.<txReferencia2>.Value
                strtxReferencia3 = p_xmlEntrada.<Dado>.<txReferencia3>.Value
                strtxReferencia4 = p_xmlEntrada.<Dado>.<txReferencia4>.Value
                strtxReferencia5 = p_xmlEntrada.<Dado>.<txReferencia5>.Value

                strtxContato2 = p_xmlEntrada.<Dado>.<txContato2>.Value
                ' txContato5 is read before txContato3 and txContato4, which has no effect on the
                ' result because each line reads by name.
                strtxContato5 = p_xmlEntrada.<Dado>.<txContato5>.Value
                strtxContato3 = p_xmlEntrada.<Dado>.<txContato3>.Value
                strtxContato4 = p_xmlEntrada.<Dado>.<txContato4>.Value
                Catch ex As Exception
            ' Rethrows so the constructor's own handler receives the failure and passes it on.
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new document from the current field values. The XML literal creates the declaration
    ''' and an empty Dado root, and each following line appends one child element whose text is a
    ''' field value. A field holding Nothing becomes an empty element, and reading that back through
    ''' sbMontaPorXml gives "", so a field that was Nothing before the round trip comes back as an
    ''' empty string. Markup characters such as &lt; or &amp; in a value are stored as text, not
    ''' parsed as elements.
    ''' </summary>
    Public Function fnToXml() As XDocument
        Try
            ' Because the literal includes an XML declaration, it produces an XDocument, which the
            ' return type requires. That declaration names iso-8859-1 as the document encoding.
            Dim ObjetoXML = <?xml version="1.0" encoding="iso-8859-1"?>
                            <Dado>
                            </Dado>

            ' ObjetoXML.<Dado>.First is the root just created, and each Add appends at the end, so
            ' elements appear in the order of these lines. The document is new and has exactly one
            ' Dado root, so First finds it here.
            ObjetoXML.<Dado>.First.Add(<txEmpresa><%= strtxEmpresa %></txEmpresa>)
            ObjetoXML.<Dado>.First.Add(<txPlaca><%= strtxPlaca %></txPlaca>)
            ObjetoXML.<Dado>.First.Add(<txQuilometragem><%= strtxQuilometragem %></txQuilometragem>)
            ObjetoXML.<Dado>.First.Add(<txRota><%= strtxRota %></txRota>)
            ObjetoXML.<Dado>.First.Add(<txData><%= strtxData %></txData>)
            ObjetoXML.<Dado>.First.Add(<txMotorista><%= strtxMotorista %></txMotorista>)
            ObjetoXML.<Dado>.First.Add(<txOs><%= strtxOs %></txOs>)
            ObjetoXML.<Dado>.First.Add(<txNCacamba><%= strtxNCacamba %></txNCacamba>)
            ObjetoXML.<Dado>.First.Add(<txCliente><%= strtxCliente %></txCliente>)
            ObjetoXML.<Dado>.First.Add(<txLocalColeta><%= strtxLocalColeta %></txLocalColeta>)
            ObjetoXML.<Dado>.First.Add(<txReferencia><%= strtxReferencia %></txReferencia>)
            ObjetoXML.<Dado>.First.Add(<txContato><%= strtxContato %></txContato>)
            ObjetoXML.<Dado>.First.Add(<txTelefone><%= strtxTelefone %></txTelefone>)
                ' The slot 1 elements follow txTelefone directly, in the same field order as slot
                ' 0.
                ObjetoXML.<Dado>.First.Add(<txOs1><%= strtxOs1 %></txOs1>)
                ObjetoXML.<Dado>.First.Add(<txNCacamba1><%= strtxNCacamba1 %></txNCacamba1>)
                ObjetoXML.<Dado>.First.Add(<txCliente1><%= strtxCliente1 %></txCliente1>)
                ObjetoXML.<Dado>.First.Add(<txLocalColeta1><%= strtxLocalColeta1 %></txLocalColeta1>)
                ObjetoXML.<Dado>.First.Add(<txReferencia1><%= strtxReferencia1 %></txReferencia1>)
                ObjetoXML.<Dado>.First.Add(<txContato1><%= strtxContato1 %></txContato1>)
                ObjetoXML.<Dado>.First.Add(<txTelefone1><%= strtxTelefone1 %></txTelefone1>)
                ' All six txTipo elements are written together here, while sbMontaPorXml reads
                ' them in two separate places. Matching is by name, so the differing order has no
                ' effect on the round trip.
                ObjetoXML.<Dado>.First.Add(<txTipo><%= strtxTipo %></txTipo>)
                ObjetoXML.<Dado>.First.Add(<txTipo1><%= strtxTipo1 %></txTipo1>)
                ObjetoXML.<Dado>.First.Add(<txTipo2><%= strtxTipo2 %></txTipo2>)
                ObjetoXML.<Dado>.First.Add(<txTipo3><%= strtxTipo3 %></txTipo3>)
                ObjetoXML.<Dado>.First.Add(<txTipo4><%= strtxTipo4 %></txTipo4>)
                ObjetoXML.<Dado>.First.Add(<txTipo5><%= strtxTipo5 %></txTipo5>)

                'Para cada Ordem de Servico existe uma OS NCacamba Cliente Local de Coleta Referencia 
                'Contato 

                ObjetoXML.<Dado>.First.Add(<txTelefone2><%= strtxTelefone2 %></txTelefone2>)
                ObjetoXML.<Dado>.First.Add(<txTelefone3><%= strtxTelefone3 %></txTelefone3>)
                ObjetoXML.<Dado>.First.Add(<txTelefone4><%= strtxTelefone4 %></txTelefone4>)
                ObjetoXML.<Dado>.First.Add(<txTelefone5><%= strtxTelefone5 %></txTelefone5>)



                ' txOs2 to txOs5 are written directly after the telephone slots and before the
                ' txNCacamba slots.
                ObjetoXML.<Dado>.First.Add(<txOs2><%= strtxOs2 %></txOs2>)
                ObjetoXML.<Dado>.First.Add(<txOs3><%= strtxOs3 %></txOs3>)
                ObjetoXML.<Dado>.First.Add(<txOs4><%= strtxOs4 %></txOs4>)
                ObjetoXML.<Dado>.First.Add(<txOs5><%= strtxOs5 %></txOs5>)



                ObjetoXML.<Dado>.First.Add(<txNCacamba2><%= strtxNCacamba2 %></txNCacamba2>)
                ObjetoXML.<Dado>.First.Add(<txNCacamba3><%= strtxNCacamba3 %></txNCacamba3>)
                ObjetoXML.<Dado>.First.Add(<txNCacamba4><%= strtxNCacamba4 %></txNCacamba4>)
                ObjetoXML.<Dado>.First.Add(<txNCacamba5><%= strtxNCacamba5 %></txNCacamba5>)


                ObjetoXML.<Dado>.First.Add(<txCliente2><%= strtxCliente2 %></txCliente2>)
                ObjetoXML.<Dado>.First.Add(<txCliente3><%= strtxCliente3 %></txCliente3>)
                ObjetoXML.<Dado>.First.Add(<txCliente4><%= strtxCliente4 %></txCliente4>)
                ObjetoXML.<Dado>.First.Add(<txCliente5><%= strtxCliente5 %></txCliente5>)

                ObjetoXML.<Dado>.First.Add(<txLocalColeta2><%= strtxLocalColeta2 %></txLocalColeta2>)
                ObjetoXML.<Dado>.First.Add(<txLocalColeta3><%= strtxLocalColeta3 %></txLocalColeta3>)
                ObjetoXML.<Dado>.First.Add(<txLocalColeta4><%= strtxLocalColeta4 %></txLocalColeta4>)
                ObjetoXML.<Dado>.First.Add(<txLocalColeta5><%= strtxLocalColeta5 %></txLocalColeta5>)

                ObjetoXML.<Dado>.First.Add(<txReferencia2><%= strtxReferencia2 %></txReferencia2>)
                ObjetoXML.<Dado>.First.Add(<txReferencia3><%= strtxReferencia3 %></txReferencia3>)
                ObjetoXML.<Dado>.First.Add(<txReferencia4><%= strtxReferencia4 %></txReferencia4>)
                ObjetoXML.<Dado>.First.Add(<txReferencia5><%= strtxReferencia5 %></txReferencia5>)

                ' The txContato slots are written in the order 2, 5, 3, 4, matching the read order
                ' in sbMontaPorXml. Any consumer that reads these elements by position sees that
                ' order.
                ObjetoXML.<Dado>.First.Add(<txContato2><%= strtxContato2 %></txContato2>)
                ObjetoXML.<Dado>.First.Add(<txContato5><%= strtxContato5 %></txContato5>)
                ObjetoXML.<Dado>.First.Add(<txContato3><%= strtxContato3 %></txContato3>)
                ObjetoXML.<Dado>.First.Add(<txContato4><%= strtxContato4 %></txContato4>)


                ' The values were copied into new nodes, so the caller owns the returned document,
                ' and changing it does not affect this instance.
                Return ObjetoXML
            Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Produces an independent copy by serializing with fnToXml and parsing the result through the
    ''' XDocument constructor. Every field that fnToXml writes and sbMontaPorXml reads is carried
    ''' over. Because of the round trip, a field that is Nothing in the source comes back as "" in
    ''' the copy. For example, after loading a document without txRota, source.txRota is Nothing but
    ''' Clone().txRota is "". The copy shares no state with the original.
    ''' </summary>
    Public Function Clone() As basDadosOrdemServicoRota

        Try
            ' If fnToXml and sbMontaPorXml ever disagree on an element name, that field becomes
            ' Nothing in the copy, so both methods must keep identical names.
            Return New basDadosOrdemServicoRota(fnToXml())
        Catch ex As Exception
            ' Rethrows any failure from building or reading the document, and no partial copy is
            ' returned.
            Throw ex
        End Try

    End Function

End Class
