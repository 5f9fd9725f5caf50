''' <summary>
''' Holds five text values for one data row and converts them to and from an XML document whose root
''' element is Dado, with one child per value. The parameterless constructor sets each field to an
''' empty string, and the XDocument constructor reads the fields through sbMontaPorXml. fnToXml
''' writes them back in a fixed order, and Clone feeds that result into the XDocument constructor.
''' </summary>
Public Class basDadosNotaDebito

    Private strtxEquipamento As String
    Private strtxPeriodo As String
    Private strtxQuantidade As String
    ''' <summary>
    ''' strtxQuantidade, strtxValUnit and strtxValorTot are independent strings; nothing here
    ''' computes one from the others or checks that they are numeric.
    ''' </summary>
    Private strtxValUnit As String
    Private strtxValorTot As String

    Public Sub New()
        Try
            strtxEquipamento = ""
            strtxPeriodo = ""
            strtxQuantidade = ""
            strtxValUnit = ""
            strtxValorTot = ""
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub New(ByVal p_xmlEntrada As XDocument)
        Try
            sbMontaPorXml(p_xmlEntrada)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Takes the first matching child of the Dado root for each field; a missing child leaves that
    ''' field Nothing, not an empty string.
    ''' </summary>
    Private Sub sbMontaPorXml(ByVal p_xmlEntrada As XDocument)
        Try
            strtxEquipamento = p_xmlEntrada.<Dado>.<txEquipamento>.Value
            strtxPeriodo = p_xmlEntrada.<Dado>.<txPeriodo>.Value
            strtxQuantidade = p_xmlEntrada.<Dado>.<txQuantidade>.Value
            strtxValUnit = p_xmlEntrada.<Dado>.<txValUnit>.Value
            strtxValorTot = p_xmlEntrada.<Dado>.<txValorTot>.Value
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Writes the children under the names sbMontaPorXml looks for. A Nothing field becomes an
    ''' empty element and so reads back as an empty string.
    ''' </summary>
    Public Function fnToXml() As XDocument
        Try
            Dim xmlDocumento As New XDocument(<Dado></Dado>)


            xmlDocumento.<Dado>.First.Add(<txEquipamento><%= strtxEquipamento %></txEquipamento>)

            xmlDocumento.<Dado>.First.Add(<txPeriodo><%= strtxPeriodo %></txPeriodo>)

            xmlDocumento.<Dado>.First.Add(<txQuantidade><%= strtxQuantidade %></txQuantidade>)

            xmlDocumento.<Dado>.First.Add(<txValUnit><%= strtxValUnit %></txValUnit>)

            xmlDocumento.<Dado>.First.Add(<txValorTot><%= strtxValorTot %></txValorTot>)

            Return xmlDocumento
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Round-trips through XML to give an independent copy with the same values, except that
    ''' Nothing fields come back as empty strings.
    ''' </summary>
    Public Function Clone() As basDadosNotaDebito
        Try
            Return New basDadosNotaDebito(fnToXml())
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#Region "Propriedades"

    Public Property txEquipamento As String
        Get
            Return strtxEquipamento
        End Get
        Set(value As String)
            strtxEquipamento = value
        End Set
    End Property

    Public Property txPeriodo As String
        Get
            Return strtxPeriodo
        End Get
        Set(value As String)
            strtxPeriodo = value
        End Set
    End Property

    Public Property txQuantidade As String
        Get
            Return strtxQuantidade
        End Get
        Set(value As String)
            strtxQuantidade = value
        End Set
    End Property

    Public Property txValUnit As String
        Get
            Return strtxValUnit
        End Get
        Set(value As String)
            strtxValUnit = value
        End Set
    End Property

    Public Property txValorTot As String
        Get
            Return strtxValorTot
        End Get
        Set(value As String)
            strtxValorTot = value
        End Set
    End Property

#End Region

End Class
