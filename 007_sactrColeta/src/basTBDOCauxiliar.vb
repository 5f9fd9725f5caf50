''' <summary>
''' Holds three text values, Empresa, SEQ and STATUS, behind plain get/set properties with no
''' checks. Every field starts as an empty string, so unassigned properties read back as empty text.
''' </summary>
Public Class basTBDOCauxiliar

    Private strEmpresa As String = ""
    Private strSEQ As String = ""
    Private strSTATUS As String = ""

    Public Property [Empresa] As String
        Get
            Return strEmpresa
        End Get
        Set(value As String)
            strEmpresa = value
        End Set
    End Property

    Public Property [SEQ] As String
        Get
            Return strSEQ
        End Get
        Set(value As String)
            strSEQ = value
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
