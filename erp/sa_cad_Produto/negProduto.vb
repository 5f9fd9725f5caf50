''' <summary>
''' Consulta e captura de materiais (TBMAT, TBMATEQ, TBUND).
''' </summary>
Public Class negProduto
    ''' <summary>
    ''' Built once per instance by the factory. The company is passed on each query rather than kept
    ''' here.
    ''' </summary>
    Private objRepositorio As IProduto

    Public Sub New(ByVal p_intEmpresa As Integer, ByVal p_strUsuario As String)
        Try
            ' fnConstruir returns Nothing for an unsupported database type, and the repository
            ' then stays Nothing.
            objRepositorio = facProduto.fnConstruir()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Closes the repository's connection and ignores any error while doing so. Because the field
    ''' is then set to Nothing, a second call does nothing.
    ''' </summary>
    Public Sub Dispose()
        Try
            If objRepositorio IsNot Nothing Then objRepositorio.Dispose()
            objRepositorio = Nothing
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Materiais cujo código, ou um código equivalente, é o informado (lista vazia quando não há).
    ''' </summary>
    Public Function fnConsultaEquivalencia(ByVal p_intEmpresa As Integer, ByVal p_strCodigo As String) As List(Of basProduto)
        Try
            Return objRepositorio.fnConsultaEquivalencia(p_intEmpresa, p_strCodigo)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function fnConsultaCaptura(ByVal p_intEmpresa As Integer, ByVal p_strCodigo As String, ByVal p_strDescricao As String) As List(Of basEquivalencia)
        Try
            ' The group company for the unit join is the configured IN_EmpresaOrigem text passed
            ' through Val, so an empty or non-numeric setting gives group 0.
            Return objRepositorio.fnConsultaCaptura(p_intEmpresa, CInt(Val(Configuracao.Config.IN_EmpresaOrigem)), p_strCodigo, p_strDescricao)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Abre a captura de materiais da empresa configurada; devolve o material escolhido ou Nothing quando cancelada.
    ''' </summary>
    Public Shared Function fnChamarTelaCaptura() As basEquivalencia
        ' The company is read once, before the form opens, so every search in this capture uses
        ' that value. negProd stays Nothing until the first search.
        Dim intEmpresa As Integer = Configuracao.Config.Empresa, negProd As negProduto = Nothing
        Try
            Using frm As New sa_glo_Componentes.frmCaptura("frmCapturaProduto", "Captura de Material", Configuracao.Config.Usuario, {{"txtCodigo", "Código:"}, {"txtDescricao", "Descrição:"}},
                    Function(f)
                        ' The repository, and with it a database connection, is created only on
                        ' the first search and reused for the later ones.
                        If negProd Is Nothing Then negProd = New negProduto(intEmpresa, Configuracao.Config.Usuario)
                        ' f(0) and f(1) are the code and description boxes, in the order of the
                        ' filter array above.
                        Return negProd.fnConsultaCaptura(intEmpresa, f(0), f(1))
                    End Function,
                    {New DataGridViewTextBoxColumn With {.Name = "colCodigo", .HeaderText = "Código", .Width = 90},
                     New DataGridViewTextBoxColumn With {.Name = "colDescricao", .HeaderText = "Descrição", .Width = 280},
                     New DataGridViewTextBoxColumn With {.Name = "colUnidade", .HeaderText = "Unidade", .Width = 90}},
                    Function(o)
                        ' Each row handed back by the search is a basEquivalencia, so the cast
                        ' holds for every row shown.
                        Dim objMaterial As basEquivalencia = CType(o, basEquivalencia)
                        ' Returns one value per grid column, in column order. The unit code and
                        ' description are joined and trimmed: "UN" and "UNIDADE" give "UN
                        ' UNIDADE", and a material with no unit shows an empty cell.
                        Return {objMaterial.Coditem, objMaterial.Dscitem, (objMaterial.Unditem & " " & objMaterial.Dscund).Trim}
                    End Function)
                frm.ShowDialog()
                ' The form has closed by now. The Finally below runs after this value is taken and
                ' after the form is disposed.
                Return CType(frm.objCapturado, basEquivalencia)
            End Using
        Catch ex As Exception
            Throw ex
        Finally
            ' Closes the connection if any search opened one, whether the capture returned a
            ' material, was cancelled or failed.
            If negProd IsNot Nothing Then negProd.Dispose()
        End Try
    End Function
End Class
