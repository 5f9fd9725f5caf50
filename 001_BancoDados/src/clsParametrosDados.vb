''' <summary>
''' One parameter of a command: Chave is its name as written in the SQL ("@x"), Valor its value.
''' </summary>
Public Class clsParametrosDados

    Public Property Chave As String
    Public Property Valor As Object

    Public Sub New(ByVal p_strChave As String, ByVal p_objValor As Object)
        Chave = p_strChave
        Valor = p_objValor
    End Sub

End Class
