' STAND-IN for Oracle's managed data provider (ODP.NET), whose .NET Framework package is not served here and whose
' server cannot be had: only the types and members that 001's Oracle.vb uses. No Oracle server exists here, so opening
' a connection always refuses with an OracleException; nothing else can be reached without an open connection.
Namespace Client

    Public Class OracleException
        Inherits Exception

        Public Sub New(ByVal p_strMensagem As String)
            MyBase.New(p_strMensagem)
        End Sub

    End Class

    Public Class OracleConnection
        Implements IDisposable

        Private strConexao As String

        Public Sub New(ByVal p_strConexao As String)
            strConexao = p_strConexao
        End Sub

        ''' <summary>
        ''' Fixed at Closed; the real property changes to Open after Open and back after Close.
        ''' </summary>
        Public ReadOnly Property State As ConnectionState = ConnectionState.Closed

        Public Sub Open()
            Throw New OracleException("Não há servidor Oracle nesta instalação: a conexão foi recusada.")
        End Sub

        Public Sub Close()
        End Sub

        Public Function BeginTransaction() As OracleTransaction
            ' The real BeginTransaction on a closed connection throws InvalidOperationException,
            ' not OracleException as this stub does.
            Throw New OracleException("A conexão Oracle não está aberta.")
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

    Public Class OracleTransaction

        Public Sub Commit()
            Throw New OracleException("A conexão Oracle não está aberta.")
        End Sub

        Public Sub Rollback()
            Throw New OracleException("A conexão Oracle não está aberta.")
        End Sub

    End Class

    Public Class OracleParameterCollection
        Inherits List(Of KeyValuePair(Of String, Object))

        ''' <summary>
        ''' Stores the name and value as a pair and returns nothing; the real Add(name, value)
        ''' creates and returns an OracleParameter.
        ''' </summary>
        Public Overloads Sub Add(ByVal p_strNome As String, ByVal p_objValor As Object)
            MyBase.Add(New KeyValuePair(Of String, Object)(p_strNome, p_objValor))
        End Sub

    End Class

    Public Class OracleCommand
        Implements IDisposable

        ''' <summary>
        ''' The SQL text and connection are ignored, unlike the real OracleCommand, which keeps them
        ''' as CommandText and Connection.
        ''' </summary>
        Public Sub New(ByVal p_strSql As String, ByVal p_objConexao As OracleConnection)
        End Sub

        Public Property CommandTimeout As Integer
        Public Property Transaction As OracleTransaction
        Public ReadOnly Property Parameters As New OracleParameterCollection

        Public Function ExecuteNonQuery() As Integer
            ' The real ExecuteNonQuery on a closed connection throws InvalidOperationException
            ' rather than OracleException.
            Throw New OracleException("A conexão Oracle não está aberta.")
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

    Public Class OracleDataAdapter
        Implements IDisposable

        Public Sub New(ByVal p_strSql As String, ByVal p_objConexao As OracleConnection)
            SelectCommand = New OracleCommand(p_strSql, p_objConexao)
        End Sub

        Public Property SelectCommand As OracleCommand

        Public Function Fill(ByVal p_objDataSet As DataSet) As Integer
            ' The real Fill opens a closed connection itself and closes it afterwards; this one
            ' throws an OracleException at once.
            Throw New OracleException("A conexão Oracle não está aberta.")
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

End Namespace
