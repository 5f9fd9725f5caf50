Imports System.IO
Imports System.Net.Sockets
Imports BancoDados

''' <summary>
''' What the tests share: the SMTP sink of stubs/SmtpSink on 127.0.0.1:2525 (the port of the seeded SMTP account),
''' started here and stopped at the end, and a working folder for the PDFs the screen writes.
''' </summary>
Public Class Ambiente
    Implements IDisposable

    Public Const CONST_Porta As Integer = 2525
    Public ReadOnly PastaSink As String = Path.Combine(Path.GetTempPath(), "smtp-sink-" & Guid.NewGuid.ToString("N"))
    Private ReadOnly objSink As Process
    ''' <summary>The working folder: the screen writes its PDFs under it (C:\Elroro\Boleto\ is a relative name here).</summary>
    Private ReadOnly strTrabalho As String = Path.Combine(Path.GetTempPath(), "emailnota-" & Guid.NewGuid.ToString("N"))

    Public Sub New()
        Dim strRaiz As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until Directory.Exists(Path.Combine(strRaiz, "stubs", "SmtpSink"))
            strRaiz = Path.GetDirectoryName(strRaiz.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        objSink = Process.Start(New ProcessStartInfo("python3", String.Format("""{0}"" --port {1} --dir ""{2}""",
                                Path.Combine(strRaiz, "stubs", "SmtpSink", "smtp_sink.py"), CONST_Porta, PastaSink)) With {.UseShellExecute = False})
        For intTentativa = 1 To 50
            Try
                Using objCliente As New TcpClient("127.0.0.1", CONST_Porta)
                End Using
                Exit For
            Catch ex As SocketException
                Threading.Thread.Sleep(200)
            End Try
        Next
        Directory.CreateDirectory(strTrabalho)
        Environment.CurrentDirectory = strTrabalho
    End Sub

    ''' <summary>The seeded state: the three invoices unsent, the seeded message, an empty sink.</summary>
    Public Sub sbRestaurar()
        sbExecutar("UPDATE TBDOCNE SET EMAILENV = NULL, DATAEMAIL = NULL, HORAEMAIL = NULL WHERE EMPRESA = 1 AND SEQ IN (5001, 5002, 5003) AND EMAILENV IS NOT NULL")
        sbExecutar("DELETE FROM SATBCFG_EMAIL WHERE EMPRESA = 1")
        sbExecutar("INSERT INTO SATBCFG_EMAIL (EMPRESA, IDCONFIG, ASSUNTO, CORPOEMAIL, ASSINATURA, TIPO) VALUES (1, 1, 'Nota fiscal e boleto', " &
                   "'Prezado cliente, seguem em anexo a nota fiscal de servicos e o boleto para pagamento.', 'Ambiental Demonstracao Ltda - Financeiro', 0)")
        If Directory.Exists(PastaSink) Then Directory.Delete(PastaSink, True)
    End Sub

    ''' <summary>Runs a statement; one that touches no row is fine here.</summary>
    Public Shared Sub sbExecutar(ByVal p_strComando As String)
        Dim objDados As New Dados()
        Try
            objDados.sbExecutaComando(p_strComando, New List(Of clsParametrosDados))
        Catch ex As ExcecaoBancoDados When ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.Inexistente
        End Try
        objDados.sbFazCommit()
    End Sub

    Public Shared Function fnValor(ByVal p_strConsulta As String) As String
        Return New Dados().fnExecutaComando(p_strConsulta, New List(Of clsParametrosDados)).Tables(0).Rows(0)(0).ToString
    End Function

    Public Function fnMensagens() As List(Of String)
        If Not Directory.Exists(PastaSink) Then Return New List(Of String)
        Return Directory.GetDirectories(PastaSink).OrderBy(Function(d) CInt(Path.GetFileName(d))).ToList
    End Function

    ''' <summary>
    ''' The texts of the message boxes (MostraMsg's frmMensagem) shown while p_objAcao runs, each answered with its first
    ''' button as a user would.
    ''' </summary>
    Public Shared Function fnMensagensNaTela(ByVal p_objAcao As Action) As List(Of String)
        Dim lstTextos As New List(Of String)
        Using objTimer As New Timer With {.Interval = 50}
            AddHandler objTimer.Tick, Sub()
                                          For Each frm In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Name = "frmMensagem").ToList
                                              lstTextos.Add(frm.Controls.Find("lblMensagem", True).First.Text)
                                              frm.AcceptButton.PerformClick()
                                          Next
                                      End Sub
            objTimer.Start()
            p_objAcao()
        End Using
        Return lstTextos
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not objSink.HasExited Then objSink.Kill()
        sbRestaurar()
        Environment.CurrentDirectory = Path.GetTempPath()
        For Each strPasta In {PastaSink, strTrabalho}
            If Directory.Exists(strPasta) Then Directory.Delete(strPasta, True)
        Next
    End Sub
End Class
