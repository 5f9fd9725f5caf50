''' <summary>
''' Holds one record of six text values: IDMOVIMENTACAO, IDCONTRATO, IDCOLETA, NUMDOC, CODITEM and
''' STATUS. Each sits behind a get/set property that stores and returns it with no validation or
''' conversion, so even the ids stay strings here.
''' </summary>
Public Class basMovCol

    ''' <summary>
    ''' Every field starts as an empty string, so a property that was never assigned reads back as
    ''' empty text rather than Nothing.
    ''' </summary>
    Private strIDMOVIMENTACAO As String = ""
    Private strIDCONTRATO As String = ""
    Private strIDCOLETA As String = ""
    Private strNUMDOC As String = ""
    Private strCODITEM As String = ""
    Private strSTATUS As String = ""

    Public Property [IDMOVIMENTACAO] As String
        Get
            Return strIDMOVIMENTACAO
        End Get
        Set(value As String)
            strIDMOVIMENTACAO = value
        End Set
    End Property

    Public Property [IDCONTRATO] As String
        Get
            Return strIDCONTRATO
        End Get
        Set(value As String)
            strIDCONTRATO = value
        End Set
    End Property

    Public Property [IDCOLETA] As String
        Get
            Return strIDCOLETA
        End Get
        Set(value As String)
            strIDCOLETA = value
        End Set
    End Property

    Public Property [NUMDOC] As String
        Get
            Return strNUMDOC
        End Get
        Set(value As String)
            strNUMDOC = value
        End Set
    End Property

    Public Property [CODITEM] As String
        Get
            Return strCODITEM
        End Get
        Set(value As String)
            strCODITEM = value
        End Set
    End Property

    Public Property [STATUS] As String
        Get
            Return strSTATUS
        End Get
        Set(value As String)
            strSTATUS = value
        End Set
    End Property

End Class
