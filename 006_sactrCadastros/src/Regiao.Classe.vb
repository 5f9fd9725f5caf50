' Keeps one region record in protected fields: two integer grouping keys, an integer code, a
' description, four date/time strings and a user. It serialises them to an XML document rooted at
' "CadastroRegiao" and rebuilds them from one. The XDocument constructor parses that same shape,
' which lets basCadastroRegiao and basCadastroRegiaoResumo convert into each other and clone
' themselves through fnToXml. Definicoes lists the uppercase column names in the same order as the
' fields.
Imports sa_glo_FuncoesGlobais.Globais

Public MustInherit Class absCadastroRegiao
    Protected intGrpempresa As Integer
    Protected intEmpresa As Integer
    Protected intCodigo As Integer
    Protected strDescricao As String
    Protected strDtinc As String
    Protected strHrinc As String
    Protected strDtatu As String
    Protected strHratu As String
    Protected strUsuario As String

    ''' <summary>
    ''' Shared by every instance. Definicoes returns this exact List, so any change a caller makes
    ''' to it is visible to all callers.
    ''' </summary>
    Private Shared strDefinicoes As List(Of String) = New String() {"GRPEMPRESA", "EMPRESA", "CODIGO", "DESCRICAO", "DTINC", "HRINC", "DTATU", "HRATU", "USUARIO"}.ToList

    ''' <summary>
    ''' Sets all numbers to 0 and all strings to empty, so serialising an untouched object yields
    ''' "0" and empty elements.
    ''' </summary>
    Public Sub New()
        Try
            intGrpempresa = 0
            intEmpresa = 0
            intCodigo = 0
            strDescricao = ""
            strDtinc = ""
            strHrinc = ""
            strDtatu = ""
            strHratu = ""
            strUsuario = ""

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub New(p_xmlEntrada As XDocument)
        Try
            sbMontaPorXml(p_xmlEntrada)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Writes Grpempresa, Empresa and Codigo as decimal text, followed by the strings, always in
    ''' this order under one root. The child names are mixed case, while the Definicoes entries are
    ''' uppercase.
    ''' </summary>
    Public Function fnToXml() As XDocument
        Try
            Dim docXML As XDocument = New XDocument(New XElement("CadastroRegiao", ""))

            docXML.Elements("CadastroRegiao").First.Add(New XElement("Grpempresa", intGrpempresa))
            docXML.Elements("CadastroRegiao").First.Add(New XElement("Empresa", intEmpresa))
            docXML.Elements("CadastroRegiao").First.Add(New XElement("Codigo", intCodigo))
            docXML.Elements("CadastroRegiao").First.Add(New XElement("Descricao", strDescricao))
            docXML.Elements("CadastroRegiao").First.Add(New XElement("Dtinc", strDtinc))
            docXML.Elements("CadastroRegiao").First.Add(New XElement("Hrinc", strHrinc))
            docXML.Elements("CadastroRegiao").First.Add(New XElement("Dtatu", strDtatu))
            docXML.Elements("CadastroRegiao").First.Add(New XElement("Hratu", strHratu))
            docXML.Elements("CadastroRegiao").First.Add(New XElement("Usuario", strUsuario))

            Return docXML

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Reads each child through the VB XML Value extension. When a child is absent, its string
    ''' field is set to Nothing instead of an empty string.
    ''' </summary>
    Private Sub sbMontaPorXml(p_xmlEntrada As XDocument)
        Try
            ' Integer fields go through fnToDbl and then CInt, which rounds halves to even: "7.5"
            ' gives 8 and "6.5" gives 6. A value beyond the Integer range raises
            ' OverflowException.
            intGrpempresa = CInt(fnToDbl(p_xmlEntrada.Elements("CadastroRegiao").Elements("Grpempresa").Value))
            intEmpresa = CInt(fnToDbl(p_xmlEntrada.Elements("CadastroRegiao").Elements("Empresa").Value))
            intCodigo = CInt(fnToDbl(p_xmlEntrada.Elements("CadastroRegiao").Elements("Codigo").Value))
            ' String values are kept at whatever length the XML holds. The caps of 100, 8, 6 and
            ' 20 characters apply only through the basCadastroRegiao setters.
            strDescricao = p_xmlEntrada.Elements("CadastroRegiao").Elements("Descricao").Value
            strDtinc = p_xmlEntrada.Elements("CadastroRegiao").Elements("Dtinc").Value
            strHrinc = p_xmlEntrada.Elements("CadastroRegiao").Elements("Hrinc").Value
            strDtatu = p_xmlEntrada.Elements("CadastroRegiao").Elements("Dtatu").Value
            strHratu = p_xmlEntrada.Elements("CadastroRegiao").Elements("Hratu").Value
            strUsuario = p_xmlEntrada.Elements("CadastroRegiao").Elements("Usuario").Value

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Shared ReadOnly Property Definicoes As List(Of String)
        Get
            Return strDefinicoes
        End Get
    End Property
End Class
