' Handles collection days on SQL Server: it reads, inserts, updates and deletes rows of
' ADATBCTR_DIACOLETA and gets the next code from the saspglo_hdr procedure. Each method builds its
' statement as text in the shared Comando field and hands it to the Dados object created by the
' constructor. Queries map the returned DataSet through fnMontaRetorno into Retorno, and writes
' are committed with sbFazCommit. Text values pass through fnTrataAspas before they are embedded.
' Queries turn a not-found error into an empty list, writes wrap data-layer errors in a plain
' Exception, and Dispose closes the connection; the Overridable members let the MySQL subclass
' replace engine-specific SQL.
Imports BancoDados
Friend Class repDIACOLETA_SqlServer
    Implements IDIACOLETA

#Region "Declaração de Variaveis"

    ''' <summary>
    ''' These protected fields are shared with subclasses; every call overwrites Comando and
    ''' Retorno, so they hold only the latest statement and result.
    ''' </summary>
    Protected objDados As Dados
    Protected Comando As String
    Protected Retorno As List(Of basDIACOLETA)

#End Region

#Region " Construtores e destrutores "

    ''' <summary>
    ''' Creates an instance with no data-access object; subclass constructors reach this one
    ''' implicitly and must assign objDados before any method is used.
    ''' </summary>
    Protected Sub New()

    End Sub

    ''' <summary>
    ''' Forwards the connection identifier to Dados; apart from that it matches the four-argument
    ''' constructor.
    ''' </summary>
    Public Sub New(ByVal p_strServidor As String,
                   ByVal p_strBanco As String,
                   ByVal p_strUsuario As String,
                   ByVal p_strSenha As String,
                   ByVal p_intIdConexao As Integer)
        Try
            'Cria objeto de acesso ao banco de dados
            Me.objDados = New Dados(p_strServidor,
                                    p_strBanco,
                                    p_strUsuario,
                                    p_strSenha,
                                    Dados.enmTipoBanco.SqlServer,
                                    p_intIdConexao)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub New(ByVal p_strServidor As String,
                   ByVal p_strBanco As String,
                   ByVal p_strUsuario As String,
                   ByVal p_strSenha As String)
        Try
            'Cria objeto de acesso ao banco de dados
            Me.objDados = New Dados(p_strServidor,
                                    p_strBanco,
                                    p_strUsuario,
                                    p_strSenha,
                                    Dados.enmTipoBanco.SqlServer)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Any exception raised while closing is discarded, including the NullReferenceException raised
    ''' when objDados was never assigned, so Dispose does not throw.
    ''' </summary>
    Public Sub Dispose() Implements IDIACOLETA.Dispose
        Try
            'Fecha banco de dados
            Me.objDados.sbFechaBanco()
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region " Implementação dos Métodos de IDIACOLETA "

    ''' <summary>
    ''' Returns every row with no limit; the statement has no engine-specific clause.
    ''' </summary>
    Public Overridable Function fnConsultaTodos() As System.Collections.Generic.List(Of basDIACOLETA) Implements IDIACOLETA.fnConsultaTodos
        Try
            Comando = "Select" & vbNewLine
            Comando &= " CODIGO," & vbNewLine
            Comando &= " DESCRICAO," & vbNewLine
            Comando &= " QTD_COLETAS," & vbNewLine
            Comando &= " DTINC," & vbNewLine
            Comando &= " HRINC," & vbNewLine
            Comando &= " DTATU," & vbNewLine
            Comando &= " HRATU," & vbNewLine
            Comando &= " USUARIO" & vbNewLine
            Comando &= " From" & vbNewLine
            Comando &= " ADATBCTR_DIACOLETA"
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As ExcecaoBancoDados
            ' Not-found counts as an empty result, not an error; other data-layer codes are
            ' rethrown as "<code> - <message>".
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.RegistroNaoLocalizado Then
                Retorno = New List(Of basDIACOLETA)
            Else
                Throw New Exception(CInt(ex.Codigo) & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return Retorno
    End Function
    Public Overridable Function fnConsultaTodos(p_intLimite As Integer) As List(Of basDIACOLETA) Implements IDIACOLETA.fnConsultaTodos
        Try
            ' TOP n caps the row count, so p_intLimite = 10 produces "Select Top 10"; TOP is SQL
            ' Server syntax, and the MySQL subclass overrides this overload with LIMIT.
            Comando = "Select Top " & p_intLimite & vbNewLine
            Comando &= " CODIGO," & vbNewLine
            Comando &= " DESCRICAO," & vbNewLine
            Comando &= " QTD_COLETAS," & vbNewLine
            Comando &= " DTINC," & vbNewLine
            Comando &= " HRINC," & vbNewLine
            Comando &= " DTATU," & vbNewLine
            Comando &= " HRATU," & vbNewLine
            Comando &= " USUARIO" & vbNewLine
            Comando &= " From" & vbNewLine
            Comando &= " ADATBCTR_DIACOLETA"
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As ExcecaoBancoDados
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.RegistroNaoLocalizado Then
                Retorno = New List(Of basDIACOLETA)
            Else
                Throw New Exception(CInt(ex.Codigo) & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return Retorno
    End Function

    Public Overridable Function fnConsulta01(p_intCodigo As Integer) As System.Collections.Generic.List(Of basDIACOLETA) Implements IDIACOLETA.fnConsulta01
        Try
            Comando = "Select" & vbNewLine
            Comando &= " CODIGO," & vbNewLine
            Comando &= " DESCRICAO," & vbNewLine
            Comando &= " QTD_COLETAS," & vbNewLine
            Comando &= " DTINC," & vbNewLine
            Comando &= " HRINC," & vbNewLine
            Comando &= " DTATU," & vbNewLine
            Comando &= " HRATU," & vbNewLine
            Comando &= " USUARIO" & vbNewLine
            Comando &= " From" & vbNewLine
            Comando &= " ADATBCTR_DIACOLETA" & vbNewLine
            Comando &= " Where" & vbNewLine
            ' The code is an Integer and is embedded without quotes; a code that matches nothing
            ' gives an empty list through the not-found branch.
            Comando &= " CODIGO = " & p_intCodigo & vbNewLine
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As ExcecaoBancoDados
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.RegistroNaoLocalizado Then
                Retorno = New List(Of basDIACOLETA)
            Else
                Throw New Exception(CInt(ex.Codigo) & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return Retorno
    End Function

    Public Overridable Function fnConsulta01(p_strDescricao As String) As System.Collections.Generic.List(Of basDIACOLETA) Implements IDIACOLETA.fnConsulta01
        Try
            Comando = "Select" & vbNewLine
            Comando &= " CODIGO," & vbNewLine
            Comando &= " DESCRICAO," & vbNewLine
            Comando &= " QTD_COLETAS," & vbNewLine
            Comando &= " DTINC," & vbNewLine
            Comando &= " HRINC," & vbNewLine
            Comando &= " DTATU," & vbNewLine
            Comando &= " HRATU," & vbNewLine
            Comando &= " USUARIO" & vbNewLine
            Comando &= " From" & vbNewLine
            Comando &= " ADATBCTR_DIACOLETA" & vbNewLine
            Comando &= " Where" & vbNewLine
            ' This is an exact match, not a partial one; fnTrataAspas doubles embedded quotes, so
            ' a'b is sent as 'a''b'.
            Comando &= " DESCRICAO = '" & fnTrataAspas(p_strDescricao) & "'" & vbNewLine
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As ExcecaoBancoDados
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.RegistroNaoLocalizado Then
                Retorno = New List(Of basDIACOLETA)
            Else
                Throw New Exception(CInt(ex.Codigo) & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return Retorno
    End Function

    ''' <summary>
    ''' Runs the unfiltered listing over the whole table and returns the list typed as Object, so
    ''' callers must cast it back.
    ''' </summary>
    Public Function fnConsulta(p_obj As basDIACOLETA) As Object Implements IDIACOLETA.fnConsulta
        Try
            Comando = "Select"
            Comando &= " CODIGO,"
            Comando &= " DESCRICAO,"
            Comando &= " QTD_COLETAS,"
            Comando &= " DTINC,"
            Comando &= " HRINC,"
            Comando &= " DTATU,"
            Comando &= " HRATU,"
            Comando &= " USUARIO"
            Comando &= " From"
            Comando &= " ADATBCTR_DIACOLETA"
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As ExcecaoBancoDados
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.RegistroNaoLocalizado Then
                Retorno = New List(Of basDIACOLETA)
            Else
                Throw New Exception(CInt(ex.Codigo) & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return Retorno
    End Function

    Public Overridable Function fnHDR() As String Implements IDIACOLETA.fnHDR

        Dim mintProx_Val As Integer
        Try

            ' The procedure is named without EXEC, which SQL Server accepts only when it is the
            ' first statement of a batch; the arguments are 0, 0 and the key name 'IDDIACOLETA'.
            Me.Comando = "saspglo_hdr"
            Me.Comando &= " 0, "
            Me.Comando &= " 0, "
            Me.Comando &= "'IDDIACOLETA'"

            ' Prox_val is trimmed, converted to Integer and later back to text, so " 42 " is
            ' returned as "42"; a non-numeric value makes CInt throw, and the generic catch
            ' rethrows it.
            mintProx_Val = CInt(Me.objDados.fnExecutaComando(Me.Comando).Tables(0).Rows(0).Item("Prox_val").ToString.Trim)
        Catch ex As ExcecaoBancoDados
            ' Only the not-found case yields an empty string, which then stands for "no key
            ' produced".
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.RegistroNaoLocalizado Then
                Return ""
            Else
                Throw ex
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return CStr(mintProx_Val)
    End Function

    Public Function fnConsultacomWhere(p_obj As basDIACOLETA) As Object Implements IDIACOLETA.fnConsultacomWhere
        Try

            Comando = "Select"
            Comando &= " CODIGO,"
            Comando &= " DESCRICAO,"
            Comando &= " QTD_COLETAS,"
            Comando &= " DTINC,"
            Comando &= " HRINC,"
            Comando &= " DTATU,"
            Comando &= " HRATU,"
            Comando &= " USUARIO"
            Comando &= " From"
            Comando &= " ADATBCTR_DIACOLETA"

            ' A description that is empty or Nothing adds no WHERE clause and lists every row,
            ' because VB compares Nothing as equal to ""; otherwise LIKE '%text%' matches the text
            ' anywhere in DESCRICAO, so "seg" matches any description that contains seg.
            If p_obj.Descricao <> "" Then
                Comando &= " WHERE DESCRICAO LIKE '%" & fnTrataAspas(p_obj.Descricao) & "%'"
            End If

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))

        Catch ex As ExcecaoBancoDados
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.RegistroNaoLocalizado Then
                Retorno = New List(Of basDIACOLETA)
            Else
                Throw New Exception(CInt(ex.Codigo) & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return Retorno
    End Function

    Public Overridable Sub sbAlterar(p_DIACOLETA As basDIACOLETA) Implements IDIACOLETA.sbAlterar
        Try
            'Monta o comando
            Comando = "Update ADATBCTR_DIACOLETA SET"
            ' Every non-key column is rewritten, including DTINC and HRINC, so the object must
            ' carry the existing inclusion values or they are overwritten.
            Comando &= " DESCRICAO = " & "'" & fnTrataAspas(p_DIACOLETA.Descricao) & "',"
            ' Qtd_coletas goes in unquoted, as a number.
            Comando &= " QTD_COLETAS = " & p_DIACOLETA.Qtd_coletas & ","
            Comando &= " DTINC = " & "'" & fnTrataAspas(p_DIACOLETA.Dtinc) & "',"
            Comando &= " HRINC = " & "'" & fnTrataAspas(p_DIACOLETA.Hrinc) & "',"
            Comando &= " DTATU = " & "'" & fnTrataAspas(p_DIACOLETA.Dtatu) & "',"
            Comando &= " HRATU = " & "'" & fnTrataAspas(p_DIACOLETA.Hratu) & "',"
            Comando &= " USUARIO = " & "'" & fnTrataAspas(p_DIACOLETA.Usuario) & "',"

            'Remove ultima virgula
            Comando = Comando.Substring(0, Comando.Length - 1)

            ' The WHERE clause follows the SET list once its trailing comma is gone; CODIGO
            ' selects the row and is never updated itself.
            Comando &= " Where"
            Comando &= " CODIGO = " & p_DIACOLETA.Codigo

            'Executa comando
            objDados.sbExecutaComando(Comando)
            'Faz commit
            objDados.sbFazCommit()
        Catch ex As ExcecaoBancoDados
            ' Write failures are reported as "<code>/<message>", with a slash where the query
            ' methods use a dash.
            Throw New Exception(CInt(ex.Codigo) & "/" & ex.Mensagem)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Overridable Sub sbInserir(p_DIACOLETA As basDIACOLETA) Implements IDIACOLETA.sbInserir
        Try
            'Monta primeira parte do comando
            Comando = "Insert Into ADATBCTR_DIACOLETA ("
            ' Each column name ends with a comma; the last one is cut before the closing
            ' parenthesis so the list reads "..., USUARIO)".
            Comando &= " CODIGO,"
            Comando &= " DESCRICAO,"
            Comando &= " QTD_COLETAS,"
            Comando &= " DTINC,"
            Comando &= " HRINC,"
            Comando &= " DTATU,"
            Comando &= " HRATU,"
            Comando &= " USUARIO,"

            'Remove ultima virgula
            Comando = Comando.Substring(0, Comando.Length - 1) & ")"

            'Monta segunda parte do comando
            Comando &= " Values ("
            ' Values must follow the column order above: CODIGO, DESCRICAO, QTD_COLETAS, DTINC,
            ' HRINC, DTATU, HRATU, USUARIO; numbers go in unquoted, and text goes in quoted and
            ' escaped.
            Comando &= p_DIACOLETA.Codigo & ","
            Comando &= "'" & fnTrataAspas(p_DIACOLETA.Descricao) & "',"
            Comando &= p_DIACOLETA.Qtd_coletas & ","
            Comando &= "'" & fnTrataAspas(p_DIACOLETA.Dtinc) & "',"
            Comando &= "'" & fnTrataAspas(p_DIACOLETA.Hrinc) & "',"
            Comando &= "'" & fnTrataAspas(p_DIACOLETA.Dtatu) & "',"
            Comando &= "'" & fnTrataAspas(p_DIACOLETA.Hratu) & "',"
            Comando &= "'" & fnTrataAspas(p_DIACOLETA.Usuario) & "',"

            'Remove ultima virgula
            Comando = Comando.Substring(0, Comando.Length - 1) & ")"

            'Executa comando
            objDados.sbExecutaComando(Comando)
            'Faz commit
            objDados.sbFazCommit()
        Catch ex As ExcecaoBancoDados
            Throw New Exception(CInt(ex.Codigo) & "/" & ex.Mensagem)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Overridable Sub sbExcluir(ByVal p_Codigo As System.String) Implements IDIACOLETA.sbExcluir
        Try
            ' CInt converts the string key, so a non-numeric value such as "abc" throws before any
            ' SQL runs; the literal spans two lines, and its line break and spaces reach the
            ' statement as plain whitespace.
            Me.Comando = " DELETE FROM ADATBCTR_DIACOLETA 
                                    WHERE CODIGO =  " & CInt(p_Codigo)

            Me.objDados.sbExecutaComando(Me.Comando)

            Me.objDados.sbFazCommit()

        Catch ex As ExcecaoBancoDados
            Throw New Exception(CInt(ex.Codigo) & "/" & ex.Mensagem)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region " Métodos privados "

    ''' <summary>
    ''' Maps each DataRow of the first table to a basDIACOLETA. A null column gives "" through
    ''' ToString, so CODIGO and QTD_COLETAS fall back to 0 when empty; otherwise their text is
    ''' converted to the property type on assignment. IIf evaluates both branches and returns
    ''' Object. A DataSet with no tables makes Tables(0) throw, and the exception is rethrown.
    ''' </summary>
    Protected Overridable Function fnMontaRetorno(ByVal p_dtsEntrada As DataSet) As List(Of basDIACOLETA)
        Dim mtypSaida As List(Of basDIACOLETA)

        Try
            mtypSaida = (From Registro As DataRow In p_dtsEntrada.Tables(0).Rows
                         Select New basDIACOLETA With
                                {
                                .Codigo = IIf(Registro.Item("CODIGO").ToString <> "", Registro.Item("CODIGO").ToString, 0),
                                .Descricao = Registro.Item("DESCRICAO").ToString,
                                .Qtd_coletas = IIf(Registro.Item("QTD_COLETAS").ToString <> "", Registro.Item("QTD_COLETAS").ToString, 0),
                                .Dtinc = Registro.Item("DTINC").ToString,
                                .Hrinc = Registro.Item("HRINC").ToString,
                                .Dtatu = Registro.Item("DTATU").ToString,
                                .Hratu = Registro.Item("HRATU").ToString,
                                .Usuario = Registro.Item("USUARIO").ToString
                                }
                                ).ToList

        Catch ex As Exception
            Throw ex
        End Try
        Return mtypSaida
    End Function

    'Duplica aspas simples para uso em literais do comando
    Private Shared Function fnTrataAspas(ByVal p_strValor As String) As String
        ' Nothing becomes an empty string before the replace, so a null property is embedded as
        ' ''.
        Return If(p_strValor, "").Replace("'", "''")
    End Function

#End Region

End Class
