Imports BancoDados
''' <summary>
''' Every query member is Overridable and the fields are Protected, so repTipoMovimento_MySql reuses
''' all of it and only supplies a MySQL Dados.
''' </summary>
Friend Class repTipoMovimento_SqlServer
    Implements ITipoMovimento
    Protected objDados As Dados
    ''' <summary>
    ''' Rebuilt from scratch at the start of each fnConsulta.
    ''' </summary>
    Protected Comando As String

    ''' <summary>
    ''' Lets repTipoMovimento_MySql run its own constructor body and create the Dados itself.
    ''' </summary>
    Protected Sub New()
    End Sub

    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String)
        Try
            Me.objDados = New Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, Dados.enmTipoBanco.SqlServer)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub Dispose() Implements ITipoMovimento.Dispose
        Try
            ' Any error while closing, including objDados being Nothing, is ignored.
            objDados.sbFechaBanco()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Tipos da empresa. Código e descrição vazios não filtram; entradas/saídas limitam FLGES a "1"/"2" (nenhum dos
    ''' dois: todos); serviço limita a FLSERV = "S". Sem linhas: lista vazia.
    ''' </summary>
    Public Overridable Function fnConsulta(ByVal p_intEmpresa As Integer, ByVal p_strCodigo As String, ByVal p_strDescricao As String, ByVal p_blnEntradas As Boolean, ByVal p_blnSaidas As Boolean, ByVal p_blnServico As Boolean) As List(Of basTipoMovimentoExtendido) Implements ITipoMovimento.fnConsulta
        ' Each filter that joins the SQL adds its parameter here, so the placeholders and the list
        ' always match.
        Dim lstParametros As New List(Of clsParametrosDados)
        Try
            Comando = "Select EMPRESA, CODIGO, DESCRICAO, FLGES, FLSERV, CODCNAE From TBPNF Where EMPRESA = @EMPRESA" & vbCrLf
            lstParametros.Add(New clsParametrosDados("@EMPRESA", p_intEmpresa))
            ' Blank text adds no filter; "  7 " trims to "7" and gives CODIGO = 7.
            If p_strCodigo.Trim <> "" Then
                Comando &= " And CODIGO = @CODIGO" & vbCrLf
                ' CInt throws on text that is not a number; that error leaves through the general
                ' Catch below.
                lstParametros.Add(New clsParametrosDados("@CODIGO", CInt(p_strCodigo.Trim)))
            End If
            If p_strDescricao.Trim <> "" Then
                Comando &= " And DESCRICAO Like @DESCRICAO" & vbCrLf
                ' Matches anywhere in the description: "venda" becomes "%venda%".
                lstParametros.Add(New clsParametrosDados("@DESCRICAO", "%" & p_strDescricao.Trim & "%"))
            End If
            ' Xor is True only when exactly one flag is set: entradas alone gives FLGES = "1",
            ' saídas alone gives "2", and both or neither add no filter.
            If p_blnEntradas Xor p_blnSaidas Then
                Comando &= " And FLGES = @FLGES" & vbCrLf
                lstParametros.Add(New clsParametrosDados("@FLGES", If(p_blnEntradas, "1", "2")))
            End If
            If p_blnServico Then
                ' A fixed literal, so it needs no parameter.
                Comando &= " And FLSERV = 'S'" & vbCrLf
            End If
            Comando &= " Order By CODIGO"
            Return fnMontaRetorno(objDados.fnExecutaComando(Comando, lstParametros))
        Catch ex As ExcecaoBancoDados
            ' No rows comes back as an empty list; any other database error is rethrown as a plain
            ' Exception carrying its code and message.
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.ConsultaSemRetorno Then
                Return New List(Of basTipoMovimentoExtendido)
            End If
            Throw New Exception(ex.Codigo & " - " & ex.Mensagem)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Um tipo de movimento pelo código; Nothing quando não existe.
    ''' </summary>
    Public Overridable Function fnConsultaTipoMovimentoExtendido(ByVal p_intEmpresa As Integer, ByVal p_intCodigo As Integer) As basTipoMovimentoExtendido Implements ITipoMovimento.fnConsultaTipoMovimentoExtendido
        Dim lstRetorno As List(Of basTipoMovimentoExtendido)
        Try
            ' Goes through the Overridable fnConsulta, so an override there also changes this
            ' lookup.
            lstRetorno = fnConsulta(p_intEmpresa, p_intCodigo.ToString, "", False, False, False)
            ' CODIGO is matched by equality, so the first item is the match; an empty list gives
            ' Nothing.
            Return If(lstRetorno.Count > 0, lstRetorno(0), Nothing)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Empresa and Codigo go through CInt and Descricao is trimmed, but Flges, Flserv and Codcnae
    ''' keep their raw text, so callers trim Flges before comparing it, as the captura grid does.
    ''' </summary>
    Protected Overridable Function fnMontaRetorno(p_dtsEntrada As DataSet) As List(Of basTipoMovimentoExtendido)
        Try
            Return (From Registro As DataRow In p_dtsEntrada.Tables(0).Rows
                    Select New basTipoMovimentoExtendido With {
                        .Empresa = CInt(Registro.Item("EMPRESA")),
                        .Codigo = CInt(Registro.Item("CODIGO")),
                        .Descricao = Registro.Item("DESCRICAO").ToString.Trim,
                        .Flges = Registro.Item("FLGES").ToString,
                        .Flserv = Registro.Item("FLSERV").ToString,
                        .Codcnae = Registro.Item("CODCNAE").ToString}).ToList
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
