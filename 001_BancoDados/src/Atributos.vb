''' <summary>
''' The table a class is stored in, read by Dados.GetTableName.
''' </summary>
<AttributeUsage(AttributeTargets.Class)>
Public Class Tabela
    Inherits Attribute

    Public Property Name As String

    Public Sub New(ByVal name As String)
        Me.Name = name
    End Sub

End Class

''' <summary>
''' The column a property is stored in, read by Dados' column and parameter builders.
''' </summary>
<AttributeUsage(AttributeTargets.Property)>
Public Class Coluna
    Inherits Attribute

    Public Property Name As String
    Public Property IsKey As Boolean
    Public Property IsAutoIdentity As Boolean

    Public Sub New(ByVal name As String)
        Me.Name = name
    End Sub

End Class
