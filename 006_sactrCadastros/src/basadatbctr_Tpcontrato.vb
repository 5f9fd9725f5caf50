''' <summary>
''' Registro da tabela adatbctr_Tpcontrato (tipos de contrato). Os textos começam vazios, pois os
''' repositórios aplicam Replace em cada campo; os setters cortam no tamanho da coluna.
''' </summary>
Public Class basadatbctr_Tpcontrato
    ''' <summary>
    ''' Grpempresa and Codigo start at 0, and their setters store any Integer unchanged, with no
    ''' range check.
    ''' </summary>
    Protected intGrpempresa As Integer
    Protected intCodigo As Integer
    Protected strDescricao As String
    Protected strDtinc As String
    Protected strHrinc As String
    Protected strDtatu As String
    Protected strHratu As String
    Protected strUsuario As String
    Protected strTipo_contrato As String

    ''' <summary>
    ''' Fields are assigned directly here rather than through the setters, so no truncation runs,
    ''' and each String getter returns a non-Nothing text until a setter replaces it.
    ''' </summary>
    Public Sub New()
        intGrpempresa = 0
        intCodigo = 0
        strDescricao = ""
        strDtinc = ""
        strHrinc = ""
        strDtatu = ""
        strHratu = ""
        strUsuario = ""
        strTipo_contrato = ""
    End Sub

    Public Property Grpempresa() As Integer
        Get
            Return intGrpempresa
        End Get
        Set(ByVal value As Integer)
            intGrpempresa = value
        End Set
    End Property

    Public Property Codigo() As Integer
        Get
            Return intCodigo
        End Get
        Set(ByVal value As Integer)
            intCodigo = value
        End Set
    End Property

    Public Property Descricao() As String
        Get
            Return strDescricao
        End Get
        Set(ByVal value As String)
            ' The value must not be Nothing, because its Length is read before any cut. A
            ' 130-character text keeps characters 0 to 99, and one of 100 or fewer characters is
            ' stored as is.
            strDescricao = If(value.Length > 100, value.Substring(0, 100), value)
        End Set
    End Property

    Public Property Dtinc() As String
        Get
            Return strDtinc
        End Get
        Set(ByVal value As String)
            ' Only the first 8 characters are kept, so "123456789" is stored as "12345678".
            strDtinc = If(value.Length > 8, value.Substring(0, 8), value)
        End Set
    End Property

    Public Property Hrinc() As String
        Get
            Return strHrinc
        End Get
        Set(ByVal value As String)
            ' Only the first 6 characters are kept, so "1234567" is stored as "123456".
            strHrinc = If(value.Length > 6, value.Substring(0, 6), value)
        End Set
    End Property

    Public Property Dtatu() As String
        Get
            Return strDtatu
        End Get
        Set(ByVal value As String)
            ' This uses the same 8-character cut as Dtinc.
            strDtatu = If(value.Length > 8, value.Substring(0, 8), value)
        End Set
    End Property

    Public Property Hratu() As String
        Get
            Return strHratu
        End Get
        Set(ByVal value As String)
            ' This uses the same 6-character cut as Hrinc.
            strHratu = If(value.Length > 6, value.Substring(0, 6), value)
        End Set
    End Property

    Public Property Usuario() As String
        Get
            Return strUsuario
        End Get
        Set(ByVal value As String)
            ' Only the first 20 characters are kept, so a 25-character name loses its last 5.
            strUsuario = If(value.Length > 20, value.Substring(0, 20), value)
        End Set
    End Property

    Public Property Tipo_contrato() As String
        Get
            Return strTipo_contrato
        End Get
        Set(ByVal value As String)
            ' This uses the same 20-character cut as Usuario, and a Nothing value is likewise not
            ' accepted.
            strTipo_contrato = If(value.Length > 20, value.Substring(0, 20), value)
        End Set
    End Property
End Class
