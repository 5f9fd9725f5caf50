Imports System.IO

''' <summary>
''' The settings of the running program, shared by every part: company, user and the IN_* settings, read from
''' Configuracao.ini beside the program. A setter of a persisted setting writes it back to that file.
''' The lock keeps nested business objects from resetting company and user while an outer one holds it.
''' </summary>
Public Class Config

    Private Const SECAO As String = "CONFIG"
    Private Shared objValores As Dictionary(Of String, String)
    Private Shared strLock As String = ""

    ''' <summary>The settings file: CONFIGURACAO_INI when set, else Configuracao.ini beside the program.</summary>
    Public Shared ReadOnly Property Arquivo As String
        Get
            Dim strArquivo As String = Environment.GetEnvironmentVariable("CONFIGURACAO_INI")
            If String.IsNullOrEmpty(strArquivo) Then strArquivo = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Configuracao.ini")
            Return strArquivo
        End Get
    End Property

    Private Shared Function fnValores() As Dictionary(Of String, String)
        If objValores Is Nothing Then
            objValores = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            If File.Exists(Arquivo) Then
                For Each strLinha As String In File.ReadAllLines(Arquivo)
                    Dim intPos As Integer = strLinha.IndexOf("="c)
                    If intPos > 0 AndAlso Not strLinha.TrimStart.StartsWith("[") Then objValores(strLinha.Substring(0, intPos).Trim) = strLinha.Substring(intPos + 1).Trim
                Next
            End If
        End If
        Return objValores
    End Function

    Private Shared Function fnLer(ByVal p_strChave As String) As String
        Dim strValor As String = ""
        fnValores.TryGetValue(p_strChave, strValor)
        Return If(strValor, "")
    End Function

    Private Shared Sub sbGravar(ByVal p_strChave As String, ByVal p_strValor As String)
        fnValores()(p_strChave) = p_strValor
        Dim objLinhas As New List(Of String) From {"[" & SECAO & "]"}
        For Each objPar As KeyValuePair(Of String, String) In objValores
            objLinhas.Add(objPar.Key & "=" & objPar.Value)
        Next
        File.WriteAllLines(Arquivo, objLinhas)
    End Sub

    Public Shared Property Empresa As Integer
        Get
            Return CInt(Val(fnLer("Empresa")))
        End Get
        Set(value As Integer)
            fnValores()("Empresa") = value.ToString
        End Set
    End Property

    Public Shared Property Usuario As String
        Get
            Return fnLer("Usuario")
        End Get
        Set(value As String)
            fnValores()("Usuario") = value
        End Set
    End Property

    ''' <summary>The company group (GRPEMPRESA) of the current company.</summary>
    Public Shared ReadOnly Property IN_EmpresaOrigem As String
        Get
            Return fnLer("IN_EmpresaOrigem")
        End Get
    End Property

    Public Shared ReadOnly Property IN_BancoTimeOut As String
        Get
            Return fnLer("IN_BancoTimeOut")
        End Get
    End Property

    Public Shared ReadOnly Property IN_TamCodigoItem As String
        Get
            Return fnLer("IN_TamCodigoItem")
        End Get
    End Property

    ''' <summary>The same setting as IN_TamCodigoItem.</summary>
    Public Shared ReadOnly Property IN_TamanhoCodigo As String
        Get
            Return IN_TamCodigoItem
        End Get
    End Property

    Public Shared ReadOnly Property IN_AdaptaIntegrado As String
        Get
            Return fnLer("IN_AdaptaIntegrado")
        End Get
    End Property

    Public Shared Property IN_TpMovFaturaOrigem As String
        Get
            Return fnLer("IN_TpMovFaturaOrigem")
        End Get
        Set(value As String)
            sbGravar("IN_TpMovFaturaOrigem", value)
        End Set
    End Property

    Public Shared Property IN_TpMovFaturaDestino As String
        Get
            Return fnLer("IN_TpMovFaturaDestino")
        End Get
        Set(value As String)
            sbGravar("IN_TpMovFaturaDestino", value)
        End Set
    End Property

    ''' <summary>Reloads the settings from the file and takes the given company and user.</summary>
    Public Shared Sub sbLimparConfig(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String)
        objValores = Nothing
        Empresa = p_intEmpresa
        Usuario = p_strUsuario
    End Sub

    Public Shared ReadOnly Property LockAtivo As Boolean
        Get
            Return strLock <> ""
        End Get
    End Property

    ''' <summary>Takes the lock and hands back its token, which sbDesativarLock needs to release it.</summary>
    Public Shared Function fnAtivarLock() As String
        strLock = Guid.NewGuid.ToString
        Return strLock
    End Function

    Public Shared Sub sbDesativarLock(ByVal p_strLock As String)
        If p_strLock <> "" AndAlso p_strLock = strLock Then strLock = ""
    End Sub

    Public Shared Sub sbForcarDesativarLock()
        strLock = ""
    End Sub

End Class
