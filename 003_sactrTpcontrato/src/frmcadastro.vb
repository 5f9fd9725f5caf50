' A Windows Forms screen for creating, editing and listing contract-type records. Both
' constructors build one data object for writes, a second of the same type for queries and a third
' object, then write the assembly file version and the configured operator into the title. Saving,
' by button or by Ctrl+S, Ctrl+A or Ctrl+I, runs sbcadastrar. It updates when the code box holds a
' value and inserts otherwise, then queries again and rebuilds the grid. Searching, by button or
' by Ctrl+P, runs sbconsultar. Double-clicking a grid row loads that row into the boxes for the
' next update.
Imports System.Reflection
Imports sa_glo_Componentes
Public Class frmcadastro

    Dim cadcontrato As negadatbctr_Tpcontrato
    Dim consultacon As negadatbctr_Tpcontrato
    ''' <summary>
    ''' Holds the list from the last query. montagrid reads only this field, so every caller sets it
    ''' first.
    ''' </summary>
    Dim retornoconsulta As List(Of basadatbctr_Tpcontrato)
    Dim chamar As neg_Tpcontrato
    ''' <summary>
    ''' Set only by a grid double-click. btnlimpar does not reset them, but it empties the code box,
    ''' so the next save takes the insert branch and does not read them.
    ''' </summary>
    Dim dtincsel, hrincsel As String

    ''' <summary>
    ''' The given company and user reach only the three data objects. The title still shows the
    ''' values from Configuracao.
    ''' </summary>
    Public Sub New(ByVal empresa As String, ByVal usuario As String)
        MyBase.New()
        Try
            InitializeComponent()

            cadcontrato = New negadatbctr_Tpcontrato(empresa, usuario)
            consultacon = New negadatbctr_Tpcontrato(empresa, usuario)
            chamar = New neg_Tpcontrato(empresa, usuario)

            Titulo1.sbAlteraMensagem(1, "Versão: " & FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetExecutingAssembly.Location).FileVersion)
            Titulo1.sbAlteraMensagem(2, "Operador: " & Configuracao.Config.Usuario)
            Titulo1.Empresa = Configuracao.Config.Empresa
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Takes company and user for all three data objects from Configuracao.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Try
            InitializeComponent()

            cadcontrato = New negadatbctr_Tpcontrato(Configuracao.Config.Empresa, Configuracao.Config.Usuario)
            consultacon = New negadatbctr_Tpcontrato(Configuracao.Config.Empresa, Configuracao.Config.Usuario)
            chamar = New neg_Tpcontrato(Configuracao.Config.Empresa, Configuracao.Config.Usuario)

            Titulo1.sbAlteraMensagem(1, "Versão: " & FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetExecutingAssembly.Location).FileVersion)
            Titulo1.sbAlteraMensagem(2, "Operador: " & Configuracao.Config.Usuario)
            Titulo1.Empresa = Configuracao.Config.Empresa
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub Botao1_Click(sender As Object, e As EventArgs) Handles btnsalvar.Click
        Try
            sbcadastrar()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, "")
        End Try
    End Sub

    Private Sub btnsair_Click(sender As Object, e As EventArgs) Handles btnsair.Click
        Me.Close()
    End Sub

    Private Sub frmcadastro_keyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            If e.KeyCode = Keys.Escape Then
                Me.Close()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub btnconsultar_Click(sender As Object, e As EventArgs) Handles btnconsultar.Click
        Try
            sbconsultar()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, "")
        End Try
    End Sub

    Private Sub frmcadastro_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The user cannot type a code. A code appears only through a grid double-click, and
        ' sbcadastrar uses it to choose between update and insert.
        txtcodigo.Enabled = False
    End Sub

    ''' <summary>
    ''' Runs before the focused control sees the key. Returning True marks the shortcut as handled,
    ''' and after an error the key is also treated as handled.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef m As Message, ByVal keydata As Keys) As Boolean
        Try
            Select Case keydata
                Case Keys.Control Or Keys.S
                    sbcadastrar()
                    Return True
                Case Keys.Control Or Keys.A
                    sbcadastrar()
                    Return True
                Case Keys.Control Or Keys.I
                    sbcadastrar()
                    Return True
                Case Keys.Control Or Keys.P
                    sbconsultar()
                    Return True
                Case Else
                    Return False
            End Select
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, "")
            Return True
        End Try
    End Function
    Private Sub dvgconsulta_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dvgconsulta.CellDoubleClick
        Try
            If dvgconsulta.CurrentRow Is Nothing Then Exit Sub
            ' Cell indexes follow the column order written by montagrid: 0 is the code, 1 the
            ' description, 3 and 4 the creation date and time. Cell 2 is not read.
            txtcodigo.Text = dvgconsulta.CurrentRow.Cells(0).Value.ToString
            txtdescriçao.Text = dvgconsulta.CurrentRow.Cells(1).Value.ToString
            dtincsel = dvgconsulta.CurrentRow.Cells(3).Value.ToString
            hrincsel = dvgconsulta.CurrentRow.Cells(4).Value.ToString
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub btnlimpar_Click(sender As Object, e As EventArgs) Handles btnlimpar.Click
        Try
            txtdescriçao.Text = ""
            txtcodigo.Text = ""

            ' Only the grid rows are cleared; retornoconsulta keeps the old list.
            dvgconsulta.Rows.Clear()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub sbcadastrar()
        Dim dtatu, hratu As String
        ' Both stamps are text from the same clock read. For example, 2:05:09 PM gives hratu
        ' "140509".
        dtatu = DateTime.Now.ToString("yyyyMMdd")
        hratu = DateTime.Now.ToString("HHmmss")

        Try
            Dim cad As New basadatbctr_Tpcontrato

            ' An empty origin setting gives group 0. Any other value is assigned as it stands.
            If Configuracao.Config.IN_EmpresaOrigem = "" Then
                cad.Grpempresa = 0
            Else
                cad.Grpempresa = Configuracao.Config.IN_EmpresaOrigem
            End If

            ' An empty description stops before any write. A description of only spaces still
            ' passes.
            If txtdescriçao.Text = "" Then
                MostraMsg.sbMsgOk("Preencha o campo!", "AVISO")
                Exit Sub
            End If

            If txtcodigo.Text <> "" Then
                'ATUALIZAR
                cad.Codigo = txtcodigo.Text
                cad.Descricao = txtdescriçao.Text
                ' On update the creation date and time are those kept from cells 3 and 4 of the
                ' row that was double-clicked into the text boxes.
                cad.Dtinc = dtincsel
                cad.Hrinc = hrincsel
                cad.Dtatu = dtatu
                cad.Hratu = hratu
                cad.Usuario = Configuracao.Config.Usuario

                cadcontrato.sbAlterar(cad)
            Else
                'SALVAR
                cad.Descricao = txtdescriçao.Text
                ' The new code comes from cadcontrato.fnHDR. On insert, the creation and update
                ' stamps are set to the same moment.
                cad.Codigo = cadcontrato.fnHDR
                cad.Usuario = Configuracao.Config.Usuario
                cad.Dtinc = dtatu
                cad.Hrinc = hratu
                cad.Dtatu = dtatu
                cad.Hratu = hratu

                cadcontrato.sbPersistir(cad)

            End If
            MostraMsg.sbMsgOk("Registro salvo!", Configuracao.Config.Usuario)
            dvgconsulta.Rows.Clear()
            ' The grid is refilled from a query built on the record just saved, not from the last
            ' search.
            retornoconsulta = consultacon.fnconsultacomwhere(cad)
            montagrid()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub sbconsultar()
        Try
            dvgconsulta.Rows.Clear() 'limpa grid

            Dim cadastro As New basadatbctr_Tpcontrato
            ' Both branches call fnconsulta. They differ only in whether Descricao is set on the
            ' criteria object.
            If txtdescriçao.Text = "" Then
                retornoconsulta = consultacon.fnconsulta(cadastro)
            Else
                cadastro.Descricao = txtdescriçao.Text
                retornoconsulta = consultacon.fnconsulta(cadastro)
            End If

            montagrid()
            ' The count is checked after montagrid, so the notice appears only when the query
            ' returned no rows.
            If dvgconsulta.Rows.Count = 0 Then
                MostraMsg.sbMsgOk("Não existem registros!", "AVISO")
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub montagrid()

        'Monta a coleção
        For Each linha As basadatbctr_Tpcontrato In retornoconsulta

            ' The grid columns follow this order. The double-click handler depends on it.
            dvgconsulta.Rows.Add(linha.Codigo, linha.Descricao, linha.Grpempresa, linha.Dtinc, linha.Hrinc, linha.Dtatu, linha.Hratu, linha.Usuario)

        Next
    End Sub
End Class
