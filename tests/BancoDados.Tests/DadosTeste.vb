Imports BancoDados
Imports Xunit

''' <summary>The data layer as the parts' factories reach it: New Dados() reading BancoDados.ini, on the local MariaDB.</summary>
Public Class DadosTeste

    Private Shared Function fnParametros(ByVal p_strChave As String, Optional ByVal p_intUltimo As Integer = 0) As List(Of clsParametrosDados)
        ' Every statement receives both @chave and @ultimo, even the SELECTs that use only @chave,
        ' so the tests also show that Dados accepts the unused parameter.
        Return New List(Of clsParametrosDados) From {New clsParametrosDados("@chave", p_strChave), New clsParametrosDados("@ultimo", p_intUltimo)}
    End Function

    Private Shared Function fnCodigo(ByVal p_objAcao As Action) As ExcecaoBancoDados.enmCodigoExecao
        ' Runs the action, requires an ExcecaoBancoDados to be thrown and returns its code, so the
        ' tests compare codes rather than messages.
        Return Assert.Throws(Of ExcecaoBancoDados)(p_objAcao).Codigo
    End Function

    <Fact>
    Public Sub InsercaoComParametrosVoltaNaConsulta()
        Dim objDados As New Dados()
        ' A new GUID key keeps each run apart from rows left by earlier runs.
        Dim strChave As String = "TESTE_" & Guid.NewGuid.ToString("N")
        objDados.sbExecutaComando("INSERT INTO SATBGLO_HDR (CHAVE, ULTIMO) VALUES (@chave, @ultimo)", fnParametros(strChave, 41))
        ' The insert is committed, so these test rows remain in SATBGLO_HDR afterwards.
        objDados.sbFazCommit()
        Dim objLinha As DataRow = objDados.fnExecutaComando("SELECT ULTIMO FROM SATBGLO_HDR WHERE CHAVE = @chave", fnParametros(strChave)).Tables(0).Rows(0)
        Assert.Equal(41, CInt(objLinha("ULTIMO")))
    End Sub

    <Fact>
    Public Sub SemLinhasDaCodigo23()
        Dim objDados As New Dados()
        ' A SELECT with no rows throws Inexistente instead of returning an empty table;
        ' repDocumento_SqlServer and repCentroCusto turn that code into Nothing or an empty list.
        Assert.Equal(ExcecaoBancoDados.enmCodigoExecao.Inexistente,
                     fnCodigo(Sub() objDados.fnExecutaComando("SELECT ULTIMO FROM SATBGLO_HDR WHERE CHAVE = @chave", fnParametros("NAO_EXISTE"))))
        ' An UPDATE that touches no rows throws a different code, RegistroNaoEncontrado, whose
        ' value is 23.
        Dim objExcecao = Assert.Throws(Of ExcecaoBancoDados)(Sub() objDados.sbExecutaComando("UPDATE SATBGLO_HDR SET ULTIMO = 1 WHERE CHAVE = @chave", fnParametros("NAO_EXISTE")))
        objDados.sbFazRollback()
        Assert.Equal(23, CInt(objExcecao.Codigo))
        Assert.Equal(ExcecaoBancoDados.enmCodigoExecao.RegistroNaoEncontrado, objExcecao.Codigo)
        ' A statement the server refuses is not "no rows".
        Assert.NotEqual(ExcecaoBancoDados.enmCodigoExecao.Inexistente, fnCodigo(Sub() objDados.fnExecutaComando("SELECT * FROM TABELA_QUE_NAO_EXISTE")))
    End Sub

    <Fact>
    Public Sub TransacaoDesfeitaNaoDeixaNada()
        Dim objDados As New Dados()
        Dim strChave As String = "TESTE_" & Guid.NewGuid.ToString("N")
        objDados.sbExecutaComando("INSERT INTO SATBGLO_HDR (CHAVE, ULTIMO) VALUES (@chave, @ultimo)", fnParametros(strChave, 7))
        ' The uncommitted insert is undone, so reading the key back finds no row.
        objDados.sbFazRollback()
        Assert.Equal(ExcecaoBancoDados.enmCodigoExecao.Inexistente,
                     fnCodigo(Sub() objDados.fnExecutaComando("SELECT ULTIMO FROM SATBGLO_HDR WHERE CHAVE = @chave", fnParametros(strChave))))
    End Sub

    <Fact>
    Public Sub NumeradorDaNumerosSeguidosPorChave()
        Dim objDados As New Dados()
        Dim strChave As String = "TESTE_" & Guid.NewGuid.ToString("N").Substring(0, 20)
        Dim fnProximo As Func(Of String, Integer) = Function(chave) CInt(objDados.fnExecutaComando("CALL saspglo_hdr(0, 0, '" & chave & "')").Tables(0).Rows(0)("Prox_val"))
        ' Each key has its own counter starting at 1: two calls give 1 and 2, a different key
        ' starts again at 1, and the first key then continues with 3.
        Assert.Equal(1, fnProximo(strChave))
        Assert.Equal(2, fnProximo(strChave))
        Assert.Equal(1, fnProximo(strChave & "B"))
        Assert.Equal(3, fnProximo(strChave))
    End Sub

End Class
