Imports System.IO

''' <summary>
''' The ERP's log: each entry is appended as one line to Adapta\Log\yyyyMMdd.log in the user's application data
''' (or the folder that ADAPTA_LOG names). Writing the log never raises an error to the caller.
''' </summary>
Public Class NegLog

    Private Shared ReadOnly objTrava As New Object

    Public Shared Sub sbGravaLog(ByVal p_strOrigem As String, ByVal p_objExcecao As Exception)
        sbGravaLog(p_strOrigem, p_objExcecao.Message, p_objExcecao.ToString, "", "", True, 0L)
    End Sub

    Public Shared Sub sbGravaLog(ByVal p_strOrigem As String, ByVal p_strDescricao As String, ByVal p_strDetalhe As String,
                                 ByVal p_strModulo As String, ByVal p_strMetodo As String, ByVal p_blnErro As Boolean, ByVal p_lngId As Long)
        Try
            Dim strPasta As String = Environment.GetEnvironmentVariable("ADAPTA_LOG")
            If String.IsNullOrEmpty(strPasta) Then strPasta = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Adapta", "Log")
            Directory.CreateDirectory(strPasta)
            Dim strLinha As String = String.Join(vbTab, Date.Now.ToString("yyyy-MM-dd HH:mm:ss"), If(p_blnErro, "ERRO", "INFO"), p_strOrigem,
                                                 p_strModulo, p_strMetodo, p_lngId.ToString, p_strDescricao, If(p_strDetalhe, "").Replace(vbCrLf, " ").Replace(vbLf, " "))
            SyncLock objTrava
                File.AppendAllText(Path.Combine(strPasta, Date.Now.ToString("yyyyMMdd") & ".log"), strLinha & Environment.NewLine)
            End SyncLock
        Catch
        End Try
    End Sub

End Class
