''' <summary>
''' Wraps one SQL Server connection object and turns each operation on the collection-item table,
''' plus one lookup on the movement table and one on the document table, into a SQL text that is run
''' through that object. Each query builds its text in the shared Comando field, runs it, and hands
''' the first table of the resulting DataSet to a row-mapping function that builds a new list. A
''' not-found code from the database layer becomes an empty list, or a fixed Boolean for the two
''' check methods. Other database codes are rethrown as a plain Exception carrying the code and
''' message. Every write commits straight after its single command, and Dispose closes the
''' connection.
''' </summary>
Friend Class repColetaItems_SqlServer
    Implements IColetaItems
    '** 
    '** Declaração dos objetos e variáveis globais da classe
    Protected objDados As BancoDados.Dados
    ''' <summary>
    ''' Holds the SQL text of the most recent call; each method overwrites it from scratch, so its
    ''' value after a call is that call's command.
    ''' </summary>
    Protected Comando As String
    ''' <summary>
    ''' Shared result slot reused by the collection-item queries; each call points it at a freshly
    ''' built list, so a list a caller already holds is not changed by a later call.
    ''' </summary>
    Protected Retorno As List(Of basColetaItems)
    '** 
    Protected RetornoDocumento As List(Of basDoc_Itm.Basica.BasDoc_Itm)

    ''' <summary>
    ''' Lets derived classes exist without opening a connection here.
    ''' </summary>
    Protected Sub New()
    End Sub
    '** 
    '** Construtor de conexão com o banco de dados, com indentificador de conexão
    '** 
    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String,
                        ByVal p_strSenha As String, ByVal p_intIdConexao As Integer)
        Try
            ' The connection is fixed to SQL Server and tagged with the caller's connection id;
            ' any failure opening it reaches the caller, so no instance is left without a
            ' connection.
            objDados = New BancoDados.Dados(p_strServidor,
                                       p_strBanco,
                                       p_strUsuario,
                                       p_strSenha,
                                       BancoDados.Dados.enmTipoBanco.SqlServer,
                                       p_intIdConexao)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    '** 
    '** Construtor de conexão com o banco de dados, sem indentificador de conexão
    '** 
    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String,
                        ByVal p_strSenha As String)
        Try
            ' Same as the other public constructor but with no connection id.
            objDados = New BancoDados.Dados(p_strServidor,
                                       p_strBanco,
                                       p_strUsuario,
                                       p_strSenha,
                                       BancoDados.Dados.enmTipoBanco.SqlServer)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    '** 
    '** Destruidor da classe
    '** 
    Public Sub Dispose() Implements IColetaItems.Dispose
        ' Errors are swallowed so a second call, or a call where objDados was never set, does not
        ' throw out of Dispose.
        Try
            objDados.sbFechaBanco()
        Catch
        End Try
    End Sub

    '** 
    '** Protege os valores de texto usados nos comandos
    '** 
    Private Function fnEscapa(ByVal p_strValor As String) As String
        ' A null value becomes empty text, and each single quote is doubled so it stays inside the
        ' quoted literal, e.g. D'agua becomes D''agua.
        Return If(p_strValor, "").Replace("'", "''")
    End Function

    '** 
    '** Converte os valores numéricos recebidos como texto usados nos comandos
    '** 
    Private Function fnNumero(ByVal p_strValor As String) As String
        ' Parses with the invariant culture and only whitespace, a leading sign and a decimal
        ' point allowed, e.g. " -12.5 " gives "-12.5", while "1,5", "1e3" or "" raise
        ' ArgumentException before any SQL is sent.
        Dim valor As Decimal
        If Not Decimal.TryParse(If(p_strValor, ""),
                                System.Globalization.NumberStyles.AllowLeadingWhite Or
                                System.Globalization.NumberStyles.AllowTrailingWhite Or
                                System.Globalization.NumberStyles.AllowLeadingSign Or
                                System.Globalization.NumberStyles.AllowDecimalPoint,
                                System.Globalization.CultureInfo.InvariantCulture,
                                valor) Then
            Throw New ArgumentException("Valor numérico inválido.")
        End If
        ' Writing back with the invariant culture keeps a dot as separator whatever the machine
        ' culture, and Decimal keeps the scale, so "1.50" stays "1.50".
        Return valor.ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

    '** 
    '** Consulta todos os dados da tabela de coleta_item a serem enviados
    '** 
    Public Overridable Function fnConsultaTodos() As List(Of basColetaItems) Implements IColetaItems.fnConsultaTodos
        Try
            ' The vbCrLf after each column only formats the text; the leading space on each piece
            ' is what keeps the SQL tokens apart.
            Comando = "Select" & vbCrLf
            Comando += " IDCONTRATO," & vbCrLf
            Comando += " IDCOLETA," & vbCrLf
            Comando += " LOCAL_COLETA," & vbCrLf
            Comando += " CODITEM," & vbCrLf
            Comando += " QTDMAT," & vbCrLf
            Comando += " QTDMINIMA," & vbCrLf
            Comando += " VALUNIT," & vbCrLf
            Comando += " VALTOTAL," & vbCrLf
            Comando += " PERCIPI," & vbCrLf
            Comando += " PERCICMS," & vbCrLf
            Comando += " SITTRIB," & vbCrLf
            Comando += " DTINC," & vbCrLf
            Comando += " HRINC," & vbCrLf
            Comando += " DTATU," & vbCrLf
            Comando += " HRATU," & vbCrLf
            Comando += " USUARIO," & vbCrLf
            Comando += " STATUS," & vbCrLf
            Comando += " UNDMAT," & vbCrLf
            Comando += " QTDUND," & vbCrLf
            Comando += " VALINCINERACAO," & vbCrLf
            Comando += " VALAUTOCLAVE" & vbCrLf
            Comando += " From" & vbCrLf
            Comando += " ADATBCTR_COLETA_ITM"

            ' Reads every row of the table with no filter; an empty table comes back as an empty
            ' list, either through the not-found branch or as a mapped list with no rows.
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As BancoDados.ExcecaoBancoDados
            If ex.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.RegistroNaoEncontrado Then
                Retorno = New List(Of basColetaItems)
            Else
                ' The original code and message are folded into one text, joined by " - ", so
                ' callers see a plain Exception rather than the database layer's own type.
                Throw New Exception(CStr(ex.Codigo) & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        '** 
        Return Retorno
        '** 
    End Function

    ''' <summary>
    ''' Returns True when at least one row has this contract and item code, in any collection or
    ''' collection place. A not-found code returns False. Other database errors and the
    ''' ArgumentException fnNumero raises for a non-numeric contract id reach the caller, so
    ''' "absent" stays distinct from "query failed".
    ''' </summary>
    Public Function fnConsultaCodItem(ByVal p_strIdContrato As String, ByVal p_strCoditem As String) As Boolean Implements IColetaItems.fnConsultaCodItem
        ' Starts False so that an empty mapped list still gives False when the database layer does
        ' not raise not-found.
        Dim Resultado As Boolean = False

        Try
            Comando = "SELECT  * FROM ADATBCTR_COLETA_ITM "
            ' The contract id arrives as text, so fnNumero validates it and writes it unquoted; a
            ' non-numeric id raises ArgumentException here before any query runs.
            Comando = Comando & " WHERE IDCONTRATO = " & fnNumero(p_strIdContrato)
            Comando = Comando & " AND CODITEM = '" & fnEscapa(p_strCoditem) & "' "

            ' Also overwrites the shared Retorno field as a side effect, although only its count
            ' is used here.
            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))

            If Retorno.Count > 0 Then Resultado = True

        Catch ex As BancoDados.ExcecaoBancoDados
            If ex.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.RegistroNaoEncontrado Then
                Return False
            Else
                Throw New Exception(CStr(ex.Codigo) & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        '** 
        Return Resultado
        '** 
    End Function

    '** 
    '** Consulta os dados da tabela de coleta_item a serem enviados, limitando a quantidade de registros
    '** 
    Public Overridable Function fnConsultaTodos(p_intLimite As Integer) As List(Of basColetaItems) Implements IColetaItems.fnConsultaTodos
        Try
            ' The limit is written straight into TOP; with no ORDER BY, SQL Server decides which
            ' rows fill the limit, and a limit of 0 returns no rows.
            Comando = "Select Top " & p_intLimite & vbCrLf
            Comando += " IDCONTRATO," & vbCrLf
            Comando += " IDCOLETA," & vbCrLf
            Comando += " LOCAL_COLETA," & vbCrLf
            Comando += " CODITEM," & vbCrLf
            Comando += " QTDMAT," & vbCrLf
            Comando += " QTDMINIMA," & vbCrLf
            Comando += " VALUNIT," & vbCrLf
            Comando += " VALTOTAL," & vbCrLf
            Comando += " PERCIPI," & vbCrLf
            Comando += " PERCICMS," & vbCrLf
            Comando += " SITTRIB," & vbCrLf
            Comando += " DTINC," & vbCrLf
            Comando += " HRINC," & vbCrLf
            Comando += " DTATU," & vbCrLf
            Comando += " HRATU," & vbCrLf
            Comando += " USUARIO," & vbCrLf
            Comando += " STATUS," & vbCrLf
            Comando += " UNDMAT," & vbCrLf
            Comando += " QTDUND," & vbCrLf
            Comando += " VALINCINERACAO," & vbCrLf
            Comando += " VALAUTOCLAVE" & vbCrLf
            Comando += " From" & vbCrLf
            Comando += " ADATBCTR_COLETA_ITM"

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As BancoDados.ExcecaoBancoDados
            If ex.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.RegistroNaoEncontrado Then
                Retorno = New List(Of basColetaItems)
            Else
                Throw New Exception(CStr(ex.Codigo) & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        '** 
        Return Retorno
        '** 
    End Function


    '** 
    '** Consulta pela chave da tabela de coleta_item informando, código do contrato, o numero da coleta e o local de coleta
    '** 
    Public Overridable Function fnConsulta01(ByVal p_intIdcontrato As Integer,
                                             ByVal p_intIdcoleta As Integer,
                                             ByVal p_intLocal_coleta As Integer,
                                             ByVal p_strCoditem As String) As List(Of basColetaItems) Implements IColetaItems.fnConsulta01
        ' This overload matches the full key of contract, collection, place and item, so it yields
        ' at most the rows for that key.
        Try
            Comando = "Select" & vbCrLf
            Comando += " IDCONTRATO," & vbCrLf
            Comando += " IDCOLETA," & vbCrLf
            Comando += " LOCAL_COLETA," & vbCrLf
            Comando += " CODITEM," & vbCrLf
            Comando += " QTDMAT," & vbCrLf
            Comando += " QTDMINIMA," & vbCrLf
            Comando += " VALUNIT," & vbCrLf
            Comando += " VALTOTAL," & vbCrLf
            Comando += " PERCIPI," & vbCrLf
            Comando += " PERCICMS," & vbCrLf
            Comando += " SITTRIB," & vbCrLf
            Comando += " DTINC," & vbCrLf
            Comando += " HRINC," & vbCrLf
            Comando += " DTATU," & vbCrLf
            Comando += " HRATU," & vbCrLf
            Comando += " USUARIO," & vbCrLf
            Comando += " STATUS," & vbCrLf
            Comando += " UNDMAT," & vbCrLf
            Comando += " QTDUND," & vbCrLf
            Comando += " VALINCINERACAO," & vbCrLf
            Comando += " VALAUTOCLAVE" & vbCrLf
            Comando += " From" & vbCrLf
            Comando += " ADATBCTR_COLETA_ITM" & vbCrLf
            Comando += " Where" & vbCrLf
            ' The three Integer ids are concatenated as plain digits, so only the item code needs
            ' quoting and escaping.
            Comando += " IDCONTRATO = " & p_intIdcontrato & vbCrLf
            Comando += " And IDCOLETA = " & p_intIdcoleta & vbCrLf
            Comando += " And LOCAL_COLETA = " & p_intLocal_coleta & vbCrLf
            Comando += " And CODITEM = '" & fnEscapa(p_strCoditem) & "'" & vbCrLf

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As BancoDados.ExcecaoBancoDados
            If ex.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.RegistroNaoEncontrado Then
                Retorno = New List(Of basColetaItems)
            Else
                Throw New Exception(CStr(ex.Codigo) & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        '** 
        Return Retorno
        '** 
    End Function


    '** 
    '** Consulta pela chave da tabela de coleta_item informando, código do contrato, o numero da coleta 
    '** 
    Public Overridable Function fnConsulta01(ByVal p_intIdcontrato As Integer,
                                             ByVal p_intIdcoleta As Integer,
                                             ByVal p_strCoditem As String) As List(Of basColetaItems) Implements IColetaItems.fnConsulta01
        ' Leaves out the collection place, so one item can come back once for each place it
        ' appears in under this contract and collection.
        Try
            Comando = "Select" & vbCrLf
            Comando += " IDCONTRATO," & vbCrLf
            Comando += " IDCOLETA," & vbCrLf
            Comando += " LOCAL_COLETA," & vbCrLf
            Comando += " CODITEM," & vbCrLf
            Comando += " QTDMAT," & vbCrLf
            Comando += " QTDMINIMA," & vbCrLf
            Comando += " VALUNIT," & vbCrLf
            Comando += " VALTOTAL," & vbCrLf
            Comando += " PERCIPI," & vbCrLf
            Comando += " PERCICMS," & vbCrLf
            Comando += " SITTRIB," & vbCrLf
            Comando += " DTINC," & vbCrLf
            Comando += " HRINC," & vbCrLf
            Comando += " DTATU," & vbCrLf
            Comando += " HRATU," & vbCrLf
            Comando += " USUARIO," & vbCrLf
            Comando += " STATUS," & vbCrLf
            Comando += " UNDMAT," & vbCrLf
            Comando += " QTDUND," & vbCrLf
            Comando += " VALINCINERACAO," & vbCrLf
            Comando += " VALAUTOCLAVE" & vbCrLf
            Comando += " From" & vbCrLf
            Comando += " ADATBCTR_COLETA_ITM" & vbCrLf
            Comando += " Where" & vbCrLf
            Comando += " IDCONTRATO = " & p_intIdcontrato & vbCrLf
            Comando += " And IDCOLETA = " & p_intIdcoleta & vbCrLf
            Comando += " And CODITEM = '" & fnEscapa(p_strCoditem) & "'" & vbCrLf

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As BancoDados.ExcecaoBancoDados
            If ex.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.RegistroNaoEncontrado Then
                Retorno = New List(Of basColetaItems)
            Else
                Throw New Exception(CStr(ex.Codigo) & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        '** 
        Return Retorno
        '** 
    End Function
    ''' <summary>
    ''' Returns all items of one collection of one contract, across every place and item code.
    ''' </summary>
    Public Overridable Function fnConsulta02(ByVal p_intIdcontrato As Integer,
                                             ByVal p_intIdcoleta As Integer) As List(Of basColetaItems) Implements IColetaItems.fnConsulta02
        Try
            ' Built without line breaks; the leading space on each piece keeps the keywords and
            ' column names separated in the final text.
            Comando = "Select"
            Comando += " IDCONTRATO,"
            Comando += " IDCOLETA,"
            Comando += " LOCAL_COLETA,"
            Comando += " CODITEM,"
            Comando += " QTDMAT,"
            Comando += " QTDMINIMA,"
            Comando += " VALUNIT,"
            Comando += " VALTOTAL,"
            Comando += " PERCIPI,"
            Comando += " PERCICMS,"
            Comando += " SITTRIB,"
            Comando += " DTINC,"
            Comando += " HRINC,"
            Comando += " DTATU,"
            Comando += " HRATU,"
            Comando += " USUARIO,"
            Comando += " STATUS,"
            Comando += " UNDMAT,"
            Comando += " QTDUND,"
            Comando += " VALINCINERACAO,"
            Comando += " VALAUTOCLAVE"
            Comando += " From"
            Comando += " ADATBCTR_COLETA_ITM"
            Comando += " Where"
            Comando += " IDCONTRATO = " & p_intIdcontrato
            Comando += " And IDCOLETA = " & p_intIdcoleta

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))
        Catch ex As BancoDados.ExcecaoBancoDados
            If ex.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.RegistroNaoEncontrado Then
                Retorno = New List(Of basColetaItems)
            Else
                Throw New Exception(CStr(ex.Codigo) & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        '** 
        Return Retorno
        '** 
    End Function

    ''' <summary>
    ''' Gives True when the document's STATUS is "2" or when the database reports no such document,
    ''' and False for any other status.
    ''' </summary>
    Public Function fnConsultaStatusDOC(ByVal p_strEMPRESA As String, ByVal p_strSEQ As String) As Boolean Implements IColetaItems.fnConsultaStatusDOC

        Try
            ' Both keys go through fnNumero and are written unquoted, so text such as "12A" raises
            ' ArgumentException instead of reaching SQL.
            Comando = " SELECT Empresa, SEQ, STATUS  FROM TBDOC WHERE 
                                EMPRESA = " & fnNumero(p_strEMPRESA) & "  
                                AND SEQ = " & fnNumero(p_strSEQ) & ""

            ' This local list shadows the class's Retorno field, so the field keeps whatever an
            ' earlier query left in it.
            Dim Retorno As List(Of basTBDOCauxiliar) = MontaRetornoTBDOC(objDados.fnExecutaComando(Comando))

            ' Only the first mapped row is checked; the status is compared as text, so "2" matches
            ' but " 2" does not.
            If Retorno(0).STATUS = "2" Then
                Return True
            End If

        Catch ex As BancoDados.ExcecaoBancoDados
            If ex.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.RegistroNaoEncontrado Then
                ' A missing document is treated the same as status "2".
                Return True
            Else
                Throw New Exception(CStr(ex.Codigo) & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        '** 
        Return False
        '** 
    End Function
    ''' <summary>
    ''' Maps the first table of the DataSet to objects carrying only Empresa, SEQ and STATUS as
    ''' text; a null column becomes empty text through ToString.
    ''' </summary>
    Private Function MontaRetornoTBDOC(ByVal p_dtsEntrada As DataSet) As List(Of basTBDOCauxiliar)
        Try
            Return (From Registro As DataRow In p_dtsEntrada.Tables(0).Rows
                    Select New basTBDOCauxiliar With {.Empresa = Registro.Item("Empresa").ToString,
                                                     .SEQ = Registro.Item("SEQ").ToString,
                                                     .STATUS = Registro.Item("STATUS").ToString}).ToList
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Looks up movement rows for one contract, collection and item; the two ids are checked by
    ''' fnNumero and the item code is escaped.
    ''' </summary>
    Public Function fnConsultaMOVCOL(ByVal p_strIdcontrato As String,
                                  ByVal p_strIdcoleta As String, ByVal p_CodItem As String) As List(Of basMovCol) Implements IColetaItems.fnConsultaMOVCOL
        '** 
        '** Declaração de variáveis locais da função
        Dim Retorno As List(Of basMovCol)
        '** 
        '** 
        Try
            ' Starts as an empty list so that every path that does not throw returns a list, never
            ' Nothing.
            Retorno = New List(Of basMovCol)
            '** 
            Comando = "SELECT * FROM ADATBCTR_MOVCOL 
                                WHERE IDCONTRATO = " & fnNumero(p_strIdcontrato) & "
                                and IDCOLETA =  " & fnNumero(p_strIdcoleta) & "
                                and CODITEM = '" & fnEscapa(p_CodItem) & "'"

            ' The mapped list replaces the empty one; a not-found code below swaps in a new empty
            ' list instead.
            Retorno = MontaRetornoMOVCOL(objDados.fnExecutaComando(Comando))
            '** 
            '** 
        Catch ex As BancoDados.ExcecaoBancoDados
            If ex.Codigo = BancoDados.ExcecaoBancoDados.enmCodigoExecao.RegistroNaoEncontrado Then
                Retorno = New List(Of basMovCol)
            Else
                Throw New Exception(CStr(ex.Codigo) & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try
        '** 
        Return Retorno
    End Function

    ''' <summary>
    ''' Reads six columns by name from the SELECT * result, so a column missing from ADATBCTR_MOVCOL
    ''' makes DataRow.Item raise ArgumentException, which reaches the caller.
    ''' </summary>
    Private Function MontaRetornoMOVCOL(ByVal p_dtsEntrada As DataSet) As List(Of basMovCol)
        '**
        '** Monta a classe de envio do banco de dados, usando o LinQ
        Try
            Return (From Registro As DataRow In p_dtsEntrada.Tables(0).Rows
                    Select New basMovCol With {.IDMOVIMENTACAO = Registro.Item("IDMOVIMENTACAO").ToString,
                                                .IDCONTRATO = Registro.Item("IDCONTRATO").ToString,
                                                .IDCOLETA = Registro.Item("IDCOLETA").ToString,
                                                .CODITEM = Registro.Item("CODITEM").ToString,
                                                .NUMDOC = Registro.Item("NUMDOC").ToString,
                                                .STATUS = Registro.Item("STATUS").ToString}).ToList
        Catch ex As Exception
            Throw ex
        End Try
        '**
    End Function

    '** 
    '** Altera um registro na tabela de coleta_item
    '** 
    Public Overridable Sub sbAlterar(ByVal p_ColetaItems As basColetaItems) Implements IColetaItems.sbAlterar
        Try
            Comando = "Update ADATBCTR_COLETA_ITM SET"
            ' The value is turned to text in the current culture and any comma becomes a dot, so
            ' under a comma-decimal culture 12,5 is written as 12.5, the form SQL Server reads as
            ' a number.
            Comando += " QTDMAT = " & CStr(p_ColetaItems.Qtdmat).Replace(",", ".") & ","
            Comando += " QTDMINIMA = " & CStr(p_ColetaItems.Qtdminima).Replace(",", ".") & ","
            Comando += " VALUNIT = " & p_ColetaItems.Valunit.ToString().Replace(",", ".") & ","
            Comando += " VALTOTAL = " & p_ColetaItems.Valtotal.ToString().Replace(",", ".") & ","
            Comando += " PERCIPI = " & CStr(p_ColetaItems.Percipi).Replace(",", ".") & ","
            Comando += " PERCICMS = " & CStr(p_ColetaItems.Percicms).Replace(",", ".") & ","
            ' Text columns are quoted and passed through fnEscapa, while Status below is written
            ' unquoted as a number.
            Comando += " SITTRIB = '" & fnEscapa(p_ColetaItems.Sittrib) & "',"
            Comando += " DTINC = '" & fnEscapa(p_ColetaItems.Dtinc) & "',"
            Comando += " HRINC = '" & fnEscapa(p_ColetaItems.Hrinc) & "',"
            Comando += " DTATU = '" & fnEscapa(p_ColetaItems.Dtatu) & "',"
            Comando += " HRATU = '" & fnEscapa(p_ColetaItems.Hratu) & "',"
            Comando += " USUARIO = '" & fnEscapa(p_ColetaItems.Usuario) & "',"
            Comando += " STATUS = " & p_ColetaItems.Status & ","
            Comando += " UNDMAT = '" & fnEscapa(p_ColetaItems.Undmat) & "',"
            Comando += " QTDUND = " & CStr(p_ColetaItems.Qtdund).Replace(",", ".") & ","
            Comando += " VALINCINERACAO = " & p_ColetaItems.Valincineracao.ToString().Replace(",", ".") & ","
            Comando += " VALAUTOCLAVE = " & p_ColetaItems.Valautoclave.ToString().Replace(",", ".") & ","
            ' Strips the comma left after the last SET item, so the SET list ends with
            ' "VALAUTOCLAVE = ...", not a dangling comma.
            Comando = Comando.Substring(0, Comando.Length - 1)
            Comando += " Where"
            ' The WHERE uses the full four-part key, so at most the row for that key is changed;
            ' if no row matches, nothing is updated.
            Comando += " IDCONTRATO = " & p_ColetaItems.Idcontrato
            Comando += " And IDCOLETA = " & p_ColetaItems.Idcoleta
            Comando += " And LOCAL_COLETA = " & p_ColetaItems.Local_coleta
            Comando += " And CODITEM = '" & fnEscapa(p_ColetaItems.Coditem) & "'"

            objDados.sbExecutaComando(Comando)
            ' Commits straight after the single update, so nothing is left pending in the
            ' connection when the method returns.
            objDados.sbFazCommit()
        Catch ex As BancoDados.ExcecaoBancoDados
            ' Write errors join code and message with "/" rather than the " - " used by the
            ' queries, and a not-found code gets no special handling here.
            Throw New Exception(CStr(ex.Codigo) & "/" & ex.Mensagem)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    '** 
    '** Insere um novo registro na tabela de coleta_item
    '** 
    Public Overridable Sub sbInserir(ByVal p_ColetaItems As basColetaItems) Implements IColetaItems.sbInserir
        Try
            ' The column list must stay in the same order as the Values list below; both hold 21
            ' entries, one for each column.
            Comando = "Insert Into ADATBCTR_COLETA_ITM ("
            Comando += " IDCONTRATO,"
            Comando += " IDCOLETA,"
            Comando += " LOCAL_COLETA,"
            Comando += " CODITEM,"
            Comando += " QTDMAT,"
            Comando += " QTDMINIMA,"
            Comando += " VALUNIT,"
            Comando += " VALTOTAL,"
            Comando += " PERCIPI,"
            Comando += " PERCICMS,"
            Comando += " SITTRIB,"
            Comando += " DTINC,"
            Comando += " HRINC,"
            Comando += " DTATU,"
            Comando += " HRATU,"
            Comando += " USUARIO,"
            Comando += " STATUS,"
            Comando += " UNDMAT,"
            Comando += " QTDUND,"
            Comando += " VALINCINERACAO,"
            Comando += " VALAUTOCLAVE,"
            ' Removes the trailing comma after VALAUTOCLAVE and closes the column list.
            Comando = Comando.Substring(0, Comando.Length - 1) & ")"
            Comando += " Values ("
            ' The key ids are concatenated without quotes or checks, and the item code is the only
            ' quoted key part.
            Comando += p_ColetaItems.Idcontrato & ","
            Comando += p_ColetaItems.Idcoleta & ","
            Comando += p_ColetaItems.Local_coleta & ","
            Comando += "'" & fnEscapa(p_ColetaItems.Coditem) & "',"
            Comando += CStr(p_ColetaItems.Qtdmat).Replace(",", ".") & ","
            Comando += CStr(p_ColetaItems.Qtdminima).Replace(",", ".") & ","
            Comando += p_ColetaItems.Valunit.ToString().Replace(",", ".") & ","
            Comando += p_ColetaItems.Valtotal.ToString().Replace(",", ".") & ","
            Comando += CStr(p_ColetaItems.Percipi).Replace(",", ".") & ","
            Comando += CStr(p_ColetaItems.Percicms).Replace(",", ".") & ","
            Comando += "'" & fnEscapa(p_ColetaItems.Sittrib) & "',"
            Comando += "'" & fnEscapa(p_ColetaItems.Dtinc) & "',"
            Comando += "'" & fnEscapa(p_ColetaItems.Hrinc) & "',"
            Comando += "'" & fnEscapa(p_ColetaItems.Dtatu) & "',"
            Comando += "'" & fnEscapa(p_ColetaItems.Hratu) & "',"
            Comando += "'" & fnEscapa(p_ColetaItems.Usuario) & "',"
            Comando += p_ColetaItems.Status & ","
            Comando += "'" & fnEscapa(p_ColetaItems.Undmat) & "',"
            Comando += CStr(p_ColetaItems.Qtdund).Replace(",", ".") & ","
            Comando += p_ColetaItems.Valincineracao.ToString().Replace(",", ".") & ","
            Comando += p_ColetaItems.Valautoclave.ToString().Replace(",", ".") & ","
            Comando = Comando.Substring(0, Comando.Length - 1) & ")"

            objDados.sbExecutaComando(Comando)
            ' Commits right after the insert; a duplicate key or other database error surfaces as
            ' the Exception below, with no commit.
            objDados.sbFazCommit()
        Catch ex As BancoDados.ExcecaoBancoDados
            Throw New Exception(CStr(ex.Codigo) & "/" & ex.Mensagem)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    '** 
    '** Deleta um registro na tabela de coleta_item
    '** 
    Public Sub sbDeletar(ByVal p_ColetaItems As basColetaItems) Implements IColetaItems.sbDeletar
        Try
            ' The WHERE has no LOCAL_COLETA, so one call removes the item from every collection
            ' place under that contract and collection.
            Comando = "DELETE from ADATBCTR_COLETA_ITM 
                                WHERE IDCONTRATO = " & p_ColetaItems.Idcontrato & "
                                And IDCOLETA = " & p_ColetaItems.Idcoleta & "
                                And codItem = '" & fnEscapa(p_ColetaItems.Coditem) & "' "

            objDados.sbExecutaComando(Comando)
            ' The delete is committed at once, so it cannot be undone through this object.
            objDados.sbFazCommit()
        Catch ex As BancoDados.ExcecaoBancoDados
            Throw New Exception(CStr(ex.Codigo) & "/" & ex.Mensagem)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    '** 
    '** Monta o objeto de retorno da tabela de coleta_item
    '** 
    Protected Overridable Function fnMontaRetorno(ByVal p_dtsEntrada As DataSet) As List(Of basColetaItems)
        '** 
        '** Monta a classe de envio do banco de dados, usando o LinQ
        Try
            ' Each row becomes one object; only the first table of the DataSet is read.
            Return (From Registro As DataRow In p_dtsEntrada.Tables(0).Rows
                    Select New basColetaItems With {.Idcontrato = IIf(Registro.Item("IDCONTRATO").ToString <> "", Registro.Item("IDCONTRATO").ToString, 0),
                        .Idcoleta = IIf(Registro.Item("IDCOLETA").ToString <> "", Registro.Item("IDCOLETA").ToString, 0),
                        .Local_coleta = IIf(Registro.Item("LOCAL_COLETA").ToString <> "", Registro.Item("LOCAL_COLETA").ToString, 0),
                        .Coditem = Registro.Item("CODITEM").ToString,
                        .Qtdmat = IIf(Registro.Item("QTDMAT").ToString <> "", Registro.Item("QTDMAT").ToString, 0),
                        .Qtdminima = IIf(Registro.Item("QTDMINIMA").ToString <> "", Registro.Item("QTDMINIMA").ToString, 0),
                        .Valunit = IIf(Registro.Item("VALUNIT").ToString <> "", Registro.Item("VALUNIT").ToString, 0),
                        .Valtotal = IIf(Registro.Item("VALTOTAL").ToString <> "", Registro.Item("VALTOTAL").ToString, 0),
                        .Percipi = IIf(Registro.Item("PERCIPI").ToString <> "", Registro.Item("PERCIPI").ToString, 0),
                        .Percicms = IIf(Registro.Item("PERCICMS").ToString <> "", Registro.Item("PERCICMS").ToString, 0),
                        .Sittrib = Registro.Item("SITTRIB").ToString,
                        .Dtinc = Registro.Item("DTINC").ToString,
                        .Hrinc = Registro.Item("HRINC").ToString,
                        .Dtatu = Registro.Item("DTATU").ToString,
                        .Hratu = Registro.Item("HRATU").ToString,
                        .Usuario = Registro.Item("USUARIO").ToString,
                        .Status = IIf(Registro.Item("STATUS").ToString <> "", Registro.Item("STATUS").ToString, 0),
                        .Undmat = Registro.Item("UNDMAT").ToString,
                        .Qtdund = IIf(Registro.Item("QTDUND").ToString <> "", Registro.Item("QTDUND").ToString, 0),
                        .Valincineracao = IIf(Registro.Item("VALINCINERACAO").ToString <> "", Registro.Item("VALINCINERACAO").ToString, 0),
                        .Valautoclave = IIf(Registro.Item("VALAUTOCLAVE").ToString <> "", Registro.Item("VALAUTOCLAVE").ToString, 0)}).ToList
        Catch ex As Exception
            Throw ex
        End Try
        '** 
    End Function
    '** 
End Class
