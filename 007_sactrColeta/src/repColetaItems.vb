' Provides the MySQL and Oracle variants of the collection-items repository. The MySQL class
' reuses its SQL Server parent, but builds its Dados connection with the MySQL database type and
' overrides the list-all query to use MySQL's LIMIT clause. Query rows are still turned into
' objects by fnMontaRetorno. Creating the Oracle class with connection details always fails with
' NotImplementedException.
Option Strict Off 'desliga a checagem de tipos (similar o JS)

Imports System
Imports System.Collections.Generic
Imports BancoDados

Imports sa_ctr_Contrato
Imports System.Linq

Friend Class repColetaItems_MySql
    Inherits repColetaItems_SqlServer

    ''' <summary>
    ''' Creates no connection here; only the public constructors assign objDados, which
    ''' fnConsultaTodos needs.
    ''' </summary>
    Protected Sub New()
    End Sub

    ''' <summary>
    ''' Works like the four-argument constructor below, but also passes a connection id to Dados.
    ''' </summary>
    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String, ByVal p_intIdConexao As Integer)

        Try
            objDados = New Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, Dados.enmTipoBanco.MySql, p_intIdConexao)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String)

        Try
            objDados = New Dados(p_strServidor, p_strBanco, p_strUsuario, p_strSenha, Dados.enmTipoBanco.MySql)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Reads at most p_intLimite rows from ADATBCTR_COLETA_ITM. For example, 50 produces "LIMIT 0,
    ''' 50", which means offset 0 and up to 50 rows. There is no ORDER BY, so which rows come back
    ''' is not fixed.
    ''' </summary>
    Public Overrides Function fnConsultaTodos(p_intLimite As Integer) As List(Of basColetaItems)

        Try
            Comando = "Select" & vbNewLine
            Comando &= " IDCONTRATO," & vbNewLine
            Comando &= " IDCOLETA," & vbNewLine
            Comando &= " LOCAL_COLETA," & vbNewLine
            Comando &= " CODITEM," & vbNewLine
            Comando &= " QTDMAT," & vbNewLine
            Comando &= " QTDMINIMA," & vbNewLine
            Comando &= " VALUNIT," & vbNewLine
            Comando &= " VALTOTAL," & vbNewLine
            Comando &= " PERCIPI," & vbNewLine
            Comando &= " PERCICMS," & vbNewLine
            Comando &= " SITTRIB," & vbNewLine
            Comando &= " DTINC," & vbNewLine
            Comando &= " HRINC," & vbNewLine
            Comando &= " DTATU," & vbNewLine
            Comando &= " HRATU," & vbNewLine
            Comando &= " USUARIO," & vbNewLine
            Comando &= " STATUS," & vbNewLine
            Comando &= " UNDMAT," & vbNewLine
            Comando &= " QTDUND," & vbNewLine
            Comando &= " VALINCINERACAO," & vbNewLine
            Comando &= " VALAUTOCLAVE" & vbNewLine
            Comando &= " From" & vbNewLine
            Comando &= " ADATBCTR_COLETA_ITM" & vbNewLine
            Comando &= " LIMIT 0, " & p_intLimite

            Retorno = fnMontaRetorno(objDados.fnExecutaComando(Comando))

        Catch ex As ExcecaoBancoDados
            ' Dados reports an empty result as an exception, so that case becomes an empty list
            ' instead of an error. Other database errors are rethrown as a plain Exception that
            ' joins the code and the message.
            If ex.Codigo = ExcecaoBancoDados.enmCodigoExecao.SemRegistro Then
                'Se não tem registro, retorna uma lista vazia
                Retorno = New List(Of basColetaItems)
            Else
                Throw New Exception(ex.Codigo & " - " & ex.Mensagem)
            End If
        Catch ex As Exception
            Throw ex
        End Try

        Return Retorno
    End Function

End Class

''' <summary>
''' Does not inherit the SQL Server repository. Both connection constructors throw at once, so
''' Oracle cannot be used.
''' </summary>
Friend Class repColetaItems_Oracle

    Protected Sub New()
    End Sub

    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String, ByVal p_intIdConexao As Integer)
        Throw New NotImplementedException("Tipo de banco não implementado: Oracle")
    End Sub

    Public Sub New(ByVal p_strServidor As String, ByVal p_strBanco As String, ByVal p_strUsuario As String, ByVal p_strSenha As String)
        Throw New NotImplementedException("Tipo de banco não implementado: Oracle")
    End Sub

End Class
