''' <summary>
''' Editable region record built on absCadastroRegiao. It can be created empty, from XML, or from a
''' basCadastroRegiaoResumo; that last path serialises the summary with fnToXml and parses it back,
''' and Clone copies itself the same way. Integer setters store the value as given. String setters
''' keep only a leading prefix: Descricao is cut to 100 characters, the date strings to 8, the time
''' strings to 6 and Usuario to 20. For example, "1234567" set on Hrinc keeps "123456". Assigning
''' Nothing to a string property throws, because each setter reads value.Length first.
''' </summary>
Public Class basCadastroRegiao
    Inherits absCadastroRegiao

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(p_xmlEntrada As XDocument)
        MyBase.New(p_xmlEntrada)
    End Sub

    Public Sub New(p_objCadastroRegiaoResumo As basCadastroRegiaoResumo)
        MyBase.New(p_objCadastroRegiaoResumo.fnToXml)
    End Sub

    Public Shadows Function Clone() As basCadastroRegiao
        Try
            Return New basCadastroRegiao(fnToXml)

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Property Grpempresa() As Integer
        Get
            Return intGrpempresa
        End Get
        Set(ByVal value As Integer)
            intGrpempresa = value
        End Set
    End Property

    Public Property Empresa() As Integer
        Get
            Return intEmpresa
        End Get
        Set(ByVal value As Integer)
            intEmpresa = value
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
            If value.Length > 100 Then
                strDescricao = value.Substring(0, 100)
            Else
                strDescricao = value
            End If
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
            If value.Length > 20 Then
                strUsuario = value.Substring(0, 20)
            Else
                strUsuario = value
            End If
        End Set
    End Property
End Class
