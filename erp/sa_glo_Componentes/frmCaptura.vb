Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' Tela de captura das consultas: filtros de texto e a grade do que a pesquisa devolve; Enter ou duplo clique na grade
''' captura a linha, Enter fora dela pesquisa, Esc sai. Depois de fechada, quem chamou lê objCapturado (Nothing quando
''' nada foi capturado).
''' </summary>
Public Class frmCaptura
    Inherits Form

    Friend WithEvents btnPesquisar As New Button With {.Name = "btnPesquisar", .Text = "&Pesquisar", .Location = New Point(450, 10), .Width = 90}
    Friend WithEvents grdCaptura As New DataGridView With {.Name = "grdCaptura", .Location = New Point(12, 42), .Size = New Size(528, 300), .ReadOnly = True,
        .AllowUserToAddRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False}
    Friend WithEvents btnCapturar As New Button With {.Name = "btnCapturar", .Text = "&Capturar", .Location = New Point(354, 350), .Width = 90}
    Friend WithEvents btnSair As New Button With {.Name = "btnSair", .Text = "&Sair", .Location = New Point(450, 350), .Width = 90}

    Private lstFiltros As New List(Of TextBox)
    Private fnPesquisa As Func(Of String(), IList)
    Private fnLinha As Func(Of Object, Object())
    Private strUsuario As String
    Private objCaptura As Object

    ''' <summary>
    ''' p_strFiltros: uma linha {nome da caixa, rótulo} por filtro; p_fnPesquisa recebe os textos dos filtros.
    ''' Sem p_objColunas a grade mostra as propriedades dos itens; com elas, p_fnLinha dá os valores de cada item.
    ''' </summary>
    Public Sub New(ByVal p_strNome As String, ByVal p_strTitulo As String, ByVal p_strUsuario As String, ByVal p_strFiltros As String(,),
                   ByVal p_fnPesquisa As Func(Of String(), IList), Optional ByVal p_objColunas As DataGridViewColumn() = Nothing,
                   Optional ByVal p_fnLinha As Func(Of Object, Object()) = Nothing)
        fnPesquisa = p_fnPesquisa
        fnLinha = p_fnLinha
        strUsuario = p_strUsuario
        Me.Name = p_strNome
        Me.Text = p_strTitulo
        Me.ClientSize = New Size(552, 384)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.KeyPreview = True
        Dim intX As Integer = 12
        Dim intQtde As Integer = p_strFiltros.GetLength(0)
        For i As Integer = 0 To intQtde - 1
            If p_strFiltros(i, 1) <> "" Then
                Dim lbl As New Label With {.Text = p_strFiltros(i, 1), .AutoSize = True, .Location = New Point(intX, 15)}
                Me.Controls.Add(lbl)
                intX += TextRenderer.MeasureText(lbl.Text, lbl.Font).Width + 4
            End If
            lstFiltros.Add(New TextBox With {.Name = p_strFiltros(i, 0), .Location = New Point(intX, 12), .Width = (442 - intX) \ (intQtde - i) - If(i < intQtde - 1, 8, 0)})
            intX += lstFiltros.Last.Width + 8
        Next
        If p_objColunas IsNot Nothing Then grdCaptura.Columns.AddRange(p_objColunas)
        Me.Controls.AddRange(lstFiltros.ToArray)
        Me.Controls.AddRange(New Control() {btnPesquisar, grdCaptura, btnCapturar, btnSair})
    End Sub

    Public ReadOnly Property objCapturado As Object
        Get
            Return objCaptura
        End Get
    End Property

    Private Sub frmCaptura_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            sbPesquisar()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, strUsuario)
        End Try
    End Sub

    Private Sub frmCaptura_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            If e.KeyCode = Keys.Escape Then
                Me.Close()
            ElseIf e.KeyCode = Keys.Enter Then
                e.Handled = True
                If grdCaptura.Focused Then sbCaptura() Else sbPesquisar()
            End If
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, strUsuario)
        End Try
    End Sub

    Private Sub btnPesquisar_Click(sender As Object, e As EventArgs) Handles btnPesquisar.Click
        Try
            sbPesquisar()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, strUsuario)
        End Try
    End Sub

    Private Sub btnCapturar_Click(sender As Object, e As EventArgs) Handles btnCapturar.Click
        Try
            sbCaptura()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, strUsuario)
        End Try
    End Sub

    Private Sub grdCaptura_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdCaptura.CellDoubleClick
        Try
            If e.RowIndex >= 0 Then sbCaptura()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, strUsuario)
        End Try
    End Sub

    Private Sub btnSair_Click(sender As Object, e As EventArgs) Handles btnSair.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Pesquisa com os textos dos filtros; cada linha da grade guarda o seu item.
    ''' </summary>
    Private Sub sbPesquisar()
        Dim Lista As IList = fnPesquisa(lstFiltros.Select(Function(t) t.Text).ToArray)
        If fnLinha Is Nothing Then
            grdCaptura.DataSource = Lista
            Return
        End If
        grdCaptura.Rows.Clear()
        For Each objItem As Object In Lista
            grdCaptura.Rows(grdCaptura.Rows.Add(fnLinha(objItem))).Tag = objItem
        Next
    End Sub

    ''' <summary>
    ''' Captura o item da linha atual da grade e fecha a tela; sem linha nada acontece.
    ''' </summary>
    Public Sub sbCaptura()
        If grdCaptura.CurrentRow Is Nothing Then Return
        objCaptura = If(fnLinha Is Nothing, grdCaptura.CurrentRow.DataBoundItem, grdCaptura.CurrentRow.Tag)
        Me.Close()
    End Sub
End Class
