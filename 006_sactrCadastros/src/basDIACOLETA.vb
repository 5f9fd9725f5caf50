''' <summary>
''' Editable collection-day record built on absDIACOLETA. It can be created empty, from XML, or from
''' a basDIACOLETAResumo; that path serialises the summary with fnToXml and parses it back, and
''' Clone copies itself the same way. Codigo and Qtd_coletas store any Integer as given. String
''' setters keep only a leading prefix: Descricao is cut to 200 characters, the date strings to 8,
''' the time strings to 6 and Usuario to 25. For example, a 30-character user name keeps its first
''' 25 characters. Setting any string property to Nothing throws, because each setter reads
''' value.Length before storing.
''' </summary>
Public Class basDIACOLETA
    Inherits absDIACOLETA

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(p_xmlEntrada As XDocument)
        MyBase.New(p_xmlEntrada)
    End Sub

    Public Sub New(p_objDIACOLETAResumo As basDIACOLETAResumo)
        MyBase.New(p_objDIACOLETAResumo.fnToXml)
    End Sub

    Public Shadows Function Clone() As basDIACOLETA
        Try
            Return New basDIACOLETA(fnToXml)

        Catch ex As Exception
            Throw ex
        End Try
    End Function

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
            If value.Length > 200 Then
                strDescricao = value.Substring(0, 200)
            Else
                strDescricao = value
            End If
        End Set
    End Property

    Public Property Qtd_coletas() As Integer
        Get
            Return intQtd_coletas
        End Get
        Set(ByVal value As Integer)
            intQtd_coletas = value
        End Set
    End Property

    Public Property Dtinc() As String
        Get
            Return strDtinc
        End Get
        Set(ByVal value As String)
            If value.Length > 8 Then
                strDtinc = value.Substring(0, 8)
            Else
                strDtinc = value
            End If
        End Set
    End Property

    Public Property Hrinc() As String
        Get
            Return strHrinc
        End Get
        Set(ByVal value As String)
            If value.Length > 6 Then
                strHrinc = value.Substring(0, 6)
            Else
                strHrinc = value
            End If
        End Set
    End Property

    Public Property Dtatu() As String
        Get
            Return strDtatu
        End Get
        Set(ByVal value As String)
            If value.Length > 8 Then
                strDtatu = value.Substring(0, 8)
            Else
                strDtatu = value
            End If
        End Set
    End Property

    Public Property Hratu() As String
        Get
            Return strHratu
        End Get
        Set(ByVal value As String)
            If value.Length > 6 Then
                strHratu = value.Substring(0, 6)
            Else
                strHratu = value
            End If
        End Set
    End Property

    Public Property Usuario() As String
        Get
            Return strUsuario
        End Get
        Set(ByVal value As String)
            If value.Length > 25 Then
                strUsuario = value.Substring(0, 25)
            Else
                strUsuario = value
            End If
        End Set
    End Property
End Class
