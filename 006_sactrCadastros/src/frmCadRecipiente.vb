' Windows Forms screen for registering containers. It lists, searches, inserts, updates and
' deletes container records through negCadastroRecipiente, and looks up item descriptions through
' negProduto. RetornoRecipiente holds the last query result: sbMontagrid draws the grid from it,
' and the update path looks records up in it. blnRegistroNovo sets the mode. Double-clicking a
' grid row switches to edit mode, and sbLimpaCampos switches back to insert mode. The toolbar
' buttons, menu items and Ctrl shortcuts all lead to the same sbIncluir, sbAlterar, sbExcluir and
' sbConsultaRecipiente routines, and every write first passes a fnChecaSeguranca permission check
' on "CTR_RECIPIENTE".
Imports sa_glo_Componentes
Imports sa_glo_FuncoesGlobais

Imports sa_seg_Seguranca.negSeguranca
Imports sa_cad_Produto
Imports sa_ctr_Contrato


Public Class frmCadRecipiente

    ''' <summary>
    ''' Business object for container records, created in the constructor with the company and user
    ''' passed to the form.
    ''' </summary>
    Dim negRecipiente As negCadastroRecipiente
    ''' <summary>
    ''' Result of the most recent query or reload. The grid is rebuilt from it, so each grid row
    ''' matches one element here in the same order.
    ''' </summary>
    Dim RetornoRecipiente As List(Of basCadastroRecipiente)
    ''' <summary>
    ''' Product business object, used only to look up an item's description from the code typed in
    ''' txtCodigo.
    ''' </summary>
    Dim negProd As negProduto
    ''' <summary>
    ''' True while the fields hold a new record and False after a grid row has been loaded.
    ''' sbIncluir and sbAlterar each accept only one of the two states.
    ''' </summary>
    Dim blnRegistroNovo As Boolean = True 'caso seja uma atualizõa, o código padrao sera false


    ''' <summary>
    ''' Holds the item chosen in the capture screen opened by the Right arrow key in txtCodigo.
    ''' </summary>
    Dim objRetornoEquivalencia As basEquivalencia
    Public Sub New(empresa As Integer, usuario As String)
        Try
            InitializeComponent()

            negRecipiente = New negCadastroRecipiente(empresa, usuario)
            RetornoRecipiente = New List(Of basCadastroRecipiente)


            negProd = New negProduto(empresa, usuario)

            ' Title slot 1 shows the file version of the running assembly, and slot 2 shows the
            ' configured operator.
            Titulo1.sbAlteraMensagem(1, "Versão: " + FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileVersion)
            Titulo1.sbAlteraMensagem(2, "Operador: " + Configuracao.Config.Usuario)

            Titulo1.Empresa = Configuracao.Config.Empresa
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex)
        End Try
    End Sub

    Private Sub btnAlterar_Click(sender As Object, e As EventArgs) Handles btnAlterar.Click
        Try
            sbAlterar()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub
    Private Sub btnsalvar_Click(sender As Object, e As EventArgs) Handles btnIncluir.Click
        Try
            sbIncluir()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    Private Sub btnconsulta_Click(sender As Object, e As EventArgs) Handles btnConsulta.Click
        Try
            sbConsultaRecipiente()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex)
        End Try
    End Sub
    Private Sub btnsair_Click(sender As Object, e As EventArgs) Handles btnsair.Click
        Try
            Me.Close()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try

    End Sub

    Private Sub btnlimpar_Click(sender As Object, e As EventArgs) Handles btnlimpar.Click
        Try
            sbLimpaCampos()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub
    Private Sub txtCodigo_KeyDown_1(sender As Object, e As KeyEventArgs) Handles txtCodigo.KeyDown
        Try

            ' Reset on every key so that a failed capture never leaves an earlier item in the
            ' field.
            objRetornoEquivalencia = New basEquivalencia

            If (e.KeyCode = Keys.Right) Then
                ' Opened only on the Right arrow key. A Nothing result, for example when the
                ' capture screen is closed without a choice, leaves both fields unchanged.
                objRetornoEquivalencia = negProduto.fnChamarTelaCaptura()
                If (objRetornoEquivalencia IsNot Nothing) Then
                    ' Pads the chosen code with leading zeros to the configured item-code size.
                    ' With a size of 6, code " 12 " becomes "000012".
                    txtCodigo.Text = objRetornoEquivalencia.Coditem.Trim.PadLeft(CInt(Configuracao.Config.IN_TamCodigoItem), "0"c)
                    txtDescricao.Text = objRetornoEquivalencia.Dscitem.Trim
                End If
            End If
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub


    Private Sub txtCodigo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCodigo.KeyPress
        Try
            ' Only digits, control characters such as Backspace, and separators such as space are
            ' let through. Setting Handled to True drops any other character before it reaches the
            ' text box.
            If Char.IsNumber(e.KeyChar) Then
                e.Handled = False
            ElseIf Char.IsControl(e.KeyChar) Then
                e.Handled = False
            ElseIf Char.IsSeparator(e.KeyChar) Then
                e.Handled = False
            Else
                e.Handled = True
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub txtCodigoBarra_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCodigoBarra.KeyPress
        Try
            ' Same digit-only filter as txtCodigo, applied to the barcode field.
            If Char.IsNumber(e.KeyChar) Then
                e.Handled = False
            ElseIf Char.IsControl(e.KeyChar) Then
                e.Handled = False
            ElseIf Char.IsSeparator(e.KeyChar) Then
                e.Handled = False
            Else
                e.Handled = True
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' KeyPreview is set on Load, so the form sees these shortcuts before the focused control does.
    ''' Modifiers must equal Control exactly, so adding Shift or Alt disables every shortcut.
    ''' </summary>
    Private Sub frmCadRecipiente_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown, txtSaida.KeyDown, txtAltura.KeyDown, txtContrato.KeyDown, txtColeta.KeyDown, txtIdentificador.KeyDown, txtLargura.KeyDown, txtComprimento.KeyDown, txtLitros.KeyDown, txtKilo.KeyDown, txtDtCompra.KeyDown, txtMotorista.KeyDown, txtPlaca.KeyDown, txtRetorno.KeyDown
        Try
            If e.KeyCode = Keys.Escape Then
                Me.Close()
            ElseIf e.KeyCode = Keys.S AndAlso e.Modifiers = Keys.Control Then 'CADASTRAR
                sbCadastrarRecipiente()
            ElseIf (e.KeyCode And Keys.KeyCode) = Keys.A AndAlso e.Modifiers = Keys.Control Then
                sbAlterar()
            ElseIf e.KeyCode = Keys.I AndAlso e.Modifiers = Keys.Control Then
                sbIncluir()
            ElseIf e.KeyCode = Keys.P AndAlso e.Modifiers = Keys.Control Then
                sbConsultaRecipiente()
            ElseIf e.KeyCode = Keys.M AndAlso e.Modifiers = Keys.Control Then
                'ATALHO PARA LIPAR TELA
                txtAltura.Text = ""
                ' Ctrl+M clears the data fields only. Unlike sbLimpaCampos, it keeps txtCodigo,
                ' the ReadOnly flags and the insert/edit mode as they are.
                txtComprimento.Text = ""
                txtLargura.Text = ""
                txtLitros.Text = ""
                txtKilo.Text = ""
                txtMc.Text = ""
                txtDescricao.Text = ""
                txtCodigoBarra.Text = ""
                txtTara.Text = ""
            ElseIf e.KeyCode = Keys.E AndAlso e.Modifiers = Keys.Control Then
                'ATALHO PARA EXCLUIR
                sbExcluir()
            End If
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    Private Sub cboSelecionar_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSelecionar.SelectedIndexChanged
        Try
            ' The search box is disabled for "Geral", which lists everything, and while the
            ' placeholder text is shown. It is enabled for the three filtered search types.
            If cboSelecionar.SelectedItem = "Geral" Or cboSelecionar.Text = "Escolha Opção" Then
                txtPesquisar.Enabled = False
            Else
                txtPesquisar.Enabled = True
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub frmCadRecipiente_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Lets frmCadRecipiente_KeyDown receive the Ctrl shortcuts while any child control has
            ' focus.
            Me.KeyPreview = True

            txtMc.Multiline = True 'deixar como multiline para deixar a caixa do maior tamanho, se for utilizar com tamanho maior deixar só simples )
            ' The insertion order of these items matters. sbConsultaRecipiente finds them again by
            ' exact text, and the cboSituacao order maps to stored situation codes 1 to 3 by
            ' index.
            cboSelecionar.Items.Add("Geral")
            cboSelecionar.Items.Add("Código do Item")
            cboSelecionar.Items.Add("Código de Barras")
            cboSelecionar.Items.Add("Descrição")
            cboSituacao.Items.Add("Disponível")
            cboSituacao.Items.Add("Em Cliente")
            cboSituacao.Items.Add("Em Trânsito")
            cboConservacao.Items.Add("Bom")
            cboConservacao.Items.Add("Regular")
            cboConservacao.Items.Add("Inutilizado")
            'desabilitar
            txtGrupo.Enabled = False
            txtContrato.Enabled = False
            txtColeta.Enabled = False
            txtSaida.Enabled = False
            txtIdentificador.Enabled = False
            txtRetorno.Enabled = False
            txtPlaca.Enabled = False
            txtMotorista.Enabled = False
            txtDtCompra.Enabled = False
            cboConservacao.Enabled = False

            ' The description is filled only by the code lookups, never typed by hand.
            txtDescricao.Enabled = False

            ' Selecting index 0 ("Geral") raises SelectedIndexChanged, which disables the search
            ' box at startup.
            cboSelecionar.SelectedIndex = 0

            ' Limits typed barcodes to the configured item-code size.
            txtCodigoBarra.MaxLength = CInt(Configuracao.Config.IN_TamCodigoItem)
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    Private Sub dvgConsulta_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dvgConsulta.CellDoubleClick
        Try
            ' A double-click on a header or on an empty grid leaves no current row, so nothing is
            ' loaded.
            If dvgConsulta.CurrentRow Is Nothing Then Exit Sub
            ' Switches to edit mode. From here on, sbIncluir refuses and sbAlterar accepts.
            blnRegistroNovo = False
            ' Cell indexes follow the column order used in sbMontagrid: 0 code, 1 description, 2
            ' barcode, 3 situation, 4 conservation, 5 litres, 6 kg, 7 height, 8 length, 9 width,
            ' 10 cubic metres, 11 tare.
            txtCodigo.Text = dvgConsulta.CurrentRow.Cells(0).Value.ToString()
            txtDescricao.Text = dvgConsulta.CurrentRow.Cells(1).Value.ToString()
            txtCodigoBarra.Text = dvgConsulta.CurrentRow.Cells(2).Value.ToString()
            txtTara.Text = dvgConsulta.CurrentRow.Cells(11).Value.ToString()
            txtLitros.Text = dvgConsulta.CurrentRow.Cells(5).Value.ToString()
            txtKilo.Text = dvgConsulta.CurrentRow.Cells(6).Value.ToString()
            txtAltura.Text = dvgConsulta.CurrentRow.Cells(7).Value.ToString()
            txtComprimento.Text = dvgConsulta.CurrentRow.Cells(8).Value.ToString()
            txtLargura.Text = dvgConsulta.CurrentRow.Cells(9).Value.ToString()
            txtMc.Text = dvgConsulta.CurrentRow.Cells(10).Value.ToString()
            ' The stored situation runs from 1 to 3 and the combo index from 0 to 2. A stored 2
            ' therefore selects index 1, "Em Cliente". sbCadastrarRecipiente applies the reverse,
            ' index + 1.
            cboSituacao.SelectedIndex = dvgConsulta.CurrentRow.Cells(3).Value - 1
            'readonly para não alterar o código pois é a PK
            txtCodigoBarra.ReadOnly = True
            txtCodigo.ReadOnly = True

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub SairToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SairToolStripMenuItem.Click
        Try
            Me.Close()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex)
        End Try
    End Sub

    Private Sub IncluirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles IncluirToolStripMenuItem.Click
        Try
            sbIncluir()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex)
        End Try
    End Sub

    Private Sub AlterarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AlterarToolStripMenuItem.Click
        Try
            sbAlterar()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex)
        End Try
    End Sub

    Private Sub LimparToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LimparToolStripMenuItem.Click
        Try
            txtAltura.Text = ""
            txtComprimento.Text = ""
            txtLargura.Text = ""
            txtLitros.Text = ""
            txtKilo.Text = ""
            txtMc.Text = ""
            txtDescricao.Text = ""
            txtCodigoBarra.Text = ""
            txtTara.Text = ""
            txtPesquisar.Text = ""
            'ATALHO PARA LIPAR TELA
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex)
        End Try
    End Sub
    Private Sub Titulo1_MenuClick(sender As Object, e As EventArgs) Handles Titulo1.MenuClick
        Try
            ' Opens the context menu in screen coordinates, 5 pixels in from the form's left edge
            ' and 2 pixels below the title control.
            ContextMenuStrip1.Show(Me.Left + 5, Me.Top + Titulo1.Height + 2)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub btnExcluir_Click(sender As Object, e As EventArgs) Handles btnExcluir.Click
        Try
            sbExcluir()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub
    Private Sub txtCodigo_LostFocus(sender As Object, e As EventArgs) Handles txtCodigo.LostFocus
        Try

            If txtCodigo.Text.Trim() <> "" Then 'so verificar se for diferente de Vazio
                Dim lstEquivalencias As New List(Of sa_cad_Produto.basProduto)
                ' The text is padded to IN_TamanhoCodigo, a different setting from the
                ' IN_TamCodigoItem used by the capture screen. With a size of 4, "7" becomes
                ' "0007" before the lookup.
                txtCodigo.Text = txtCodigo.Text.PadLeft(Configuracao.Config.IN_TamanhoCodigo, "0")

                ' Only the first equivalence found supplies the description. An empty result
                ' leaves the previous description in place and shows a message.
                lstEquivalencias = negProd.fnConsultaEquivalencia(Configuracao.Config.Empresa, txtCodigo.Text)
                If (lstEquivalencias.Count > 0) Then
                    txtDescricao.Text = lstEquivalencias.First.Dscitem
                Else
                    MostraMsg.sbMsgOk("Item nao encontrado")
                End If

            End If

        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try

    End Sub
    Private Sub txtCodigoBarra_LostFocus(sender As Object, e As EventArgs) Handles txtCodigoBarra.LostFocus
        Try
            If txtCodigoBarra.Text.Trim() <> "" Then 'so verificar se for diferente de Vazio
                ' Pads the barcode with zeros to the same code size as txtCodigo.
                txtCodigoBarra.Text = txtCodigoBarra.Text.PadLeft(Configuracao.Config.IN_TamanhoCodigo, "0")
            End If

        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub
    Private Sub sbExcluir()
        Try
            ' The flow runs in this order: a code must be present, the user confirms, the record
            ' must have no linked document, and the user must hold the delete permission. Only
            ' then is the record deleted.
            If txtCodigo.Text.Trim() <> "" Then 'diferente de vazio para so excluir se tiver nada selecionado
                'PERGUNTAR SE DEFINITIVAMENTE DEONA EXCLUIR
                If (MostraMsg.sbMsgOkCancel("Deseja excluir recipiente?", "AVISO", ImagemMsg.Exclamacao) = MsgBoxResult.Ok) Then
                    'So executa se acaso não existir um documento vinculado a tabela
                    If (negRecipiente.fnConsultaDOCUME_ITM(Configuracao.Config.IN_EmpresaOrigem, Configuracao.Config.Empresa, txtCodigo.Text)) Then
                        If (fnChecaSeguranca(Configuracao.Config.Empresa, Configuracao.Config.Usuario, "CTR_RECIPIENTE", "EXCLUIR")) Then
                            negRecipiente.sbExcluir(txtCodigo.Text)
                            sbLimpaCampos()
                            ' Reloads the list with an empty filter object, so the grid is rebuilt
                            ' from a fresh query instead of the old result.
                            RetornoRecipiente = negRecipiente.fnConsulta(New basCadastroRecipiente)
                            sbMontagrid()
                            MostraMsg.sbMsgOk("Registro excluído com sucesso.", "AVISO")
                        End If
                    Else
                        MostraMsg.sbMsgOk("Registro possui um documento, portanto não pode ser excluído.", , ImagemMsg.Exclamacao)
                    End If

                End If
            Else
                MostraMsg.sbMsgOk("Nenhum item selecionado.", "AVISO", ImagemMsg.Exclamacao)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub sbIncluir()
        Try
            ' Inserting is allowed only in new-record mode. A record loaded from the grid must be
            ' cleared first.
            If (blnRegistroNovo) Then
                'registro vindo vazio garante que será um registro novo para ser incluido
                sbCadastrarRecipiente()
            Else
                'Registro vindo cheio 
                MostraMsg.sbMsgOk("Recipiente já está cadastrado no sistema.", "AVISO", ImagemMsg.Exclamacao)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub sbAlterar()
        Try
            'Txtcodigo diferente de ""(vazio) caso seja selecionado alguem para ser alterado, do contrario uma mensagem de aviso ao usuario pedindo
            If blnRegistroNovo = False AndAlso txtCodigo.Text.Trim() <> "" Then
                sbCadastrarRecipiente()
            Else
                MostraMsg.sbMsgOk("Selecione um item para fazer a alteração.", "AVISO", ImagemMsg.Exclamacao)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Shared save routine for both insert and update. The mode is decided by blnRegistroNovo. Each
    ''' successful save clears the fields, which returns the form to insert mode, then reloads
    ''' RetornoRecipiente and redraws the grid.
    ''' </summary>
    Private Sub sbCadastrarRecipiente()
        Dim objRecipiente As basCadastroRecipiente
        ' Insert and update stamps come from the local clock. For example, 14:05:09 on a given day
        ' gives strHoraInc "140509" and a yyyyMMdd date string.
        Dim strDataInc As String = Date.Now.ToString("yyyyMMdd") 'DATA DE INCLUSÃO BASE DO WINDOWS
        Dim strHoraInc As String = Date.Now.ToString("HHmmss")

        Try
            objRecipiente = New basCadastroRecipiente
            ' Every measurement field, both codes and the tare must be non-blank before anything
            ' is checked or saved. Description and situation are not part of this check.
            If txtCodigo.Text.Trim <> "" AndAlso txtCodigoBarra.Text.Trim <> "" AndAlso
                txtTara.Text.Trim <> "" AndAlso txtKilo.Text.Trim <> "" AndAlso
                txtAltura.Text.Trim <> "" AndAlso txtLargura.Text.Trim <> "" AndAlso
                txtComprimento.Text.Trim <> "" AndAlso txtMc.Text.Trim <> "" AndAlso
                txtLitros.Text.Trim <> "" Then

                'Criado Para Situação
                If (cboSituacao.SelectedIndex = cboSituacao.FindStringExact("Disponível")) Then
                    objRecipiente.Situacao = 1
                ElseIf (cboSituacao.SelectedIndex = cboSituacao.FindStringExact("Em Cliente")) Then
                    objRecipiente.Situacao = 2
                ElseIf (cboSituacao.SelectedIndex = cboSituacao.FindStringExact("Em Trânsito")) Then
                    objRecipiente.Situacao = 3
                End If

                ' This assignment is replaced in both branches below: the insert branch sets
                ' Codigo again from the text, and the update branch replaces the whole object.
                If (Not CInt(Configuracao.Config.IN_TamCodigoItem) = txtCodigo.Text.Length) Then
                    'Padroniza codigo para 4 caracteres
                    objRecipiente.Codigo = txtCodigo.Text.PadLeft(4, "0")
                End If
                'determinar se vai inserir
                If (blnRegistroNovo) Then
                    ' The stored fields take the raw text of the boxes. Any conversion to numbers
                    ' is left to basCadastroRecipiente and the business layer.
                    If (fnChecaSeguranca(Configuracao.Config.Empresa, Configuracao.Config.Usuario, "CTR_RECIPIENTE", "INCLUIR")) Then
                        objRecipiente.Descricao = txtDescricao.Text
                        objRecipiente.Codigo = txtCodigo.Text
                        objRecipiente.Codigo_barra = txtCodigoBarra.Text
                        ' On insert, the update stamp starts equal to the insert stamp.
                        objRecipiente.Dtinc = strDataInc
                        objRecipiente.Dtatu = strDataInc
                        objRecipiente.Hrinc = strHoraInc
                        objRecipiente.Hratu = strHoraInc
                        objRecipiente.Largura = txtLargura.Text
                        objRecipiente.Tara = txtTara.Text
                        objRecipiente.Capacidade_maxlt = txtLitros.Text
                        objRecipiente.Capacidade_maxkg = txtKilo.Text
                        objRecipiente.Capacidade_maxm3 = txtMc.Text
                        objRecipiente.Comprimento = txtComprimento.Text
                        objRecipiente.Altura = txtAltura.Text
                        objRecipiente.Usuario = Configuracao.Config.Usuario
                        negRecipiente.sbPersistir(objRecipiente)
                        MostraMsg.sbMsgOk("Registro incluído com sucesso!", "AVISO")
                        sbLimpaCampos()
                        ' Reloads by passing the record just saved, so the grid shows the query
                        ' result for that object instead of the whole list.
                        RetornoRecipiente = negRecipiente.fnConsulta(objRecipiente)
                        sbMontagrid()
                    End If
                Else
                    'realizara alterações, pega registro e realiza somente as alterações
                    If (fnChecaSeguranca(Configuracao.Config.Empresa, Configuracao.Config.Usuario, "CTR_RECIPIENTE", "ALTERAR")) Then
                        ' Edits the instance already held in RetornoRecipiente, keeping fields
                        ' that are not on screen, such as the insert stamps and conservation
                        ' state. The loaded code must therefore still exist in the current list.
                        objRecipiente = RetornoRecipiente.Find(Function(p) p.Codigo = txtCodigo.Text)
                        ' This is the reverse of the mapping on grid load: combo index 0 to 2
                        ' becomes stored situation 1 to 3.
                        objRecipiente.Situacao = cboSituacao.SelectedIndex + 1
                        objRecipiente.Dtatu = strDataInc
                        objRecipiente.Hratu = strHoraInc
                        ' Code, barcode and description are not reassigned here, because those
                        ' fields are locked in edit mode.
                        objRecipiente.Largura = txtLargura.Text
                        objRecipiente.Tara = txtTara.Text
                        objRecipiente.Capacidade_maxlt = txtLitros.Text
                        objRecipiente.Capacidade_maxkg = txtKilo.Text
                        objRecipiente.Capacidade_maxm3 = txtMc.Text
                        objRecipiente.Comprimento = txtComprimento.Text
                        objRecipiente.Altura = txtAltura.Text
                        objRecipiente.Usuario = Configuracao.Config.Usuario
                        negRecipiente.sbPersistir(objRecipiente)
                        MostraMsg.sbMsgOk("Registro alterado com sucesso!", "AVISO")
                        sbLimpaCampos()
                        RetornoRecipiente = negRecipiente.fnConsulta(objRecipiente)
                        sbMontagrid()
                    End If
                End If


            Else
                MostraMsg.sbMsgOk("Preencha todos campos!", "AVISO")
            End If

        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try

    End Sub
    Private Sub sbConsultaRecipiente()
        Dim objRecipiente As basCadastroRecipiente
        Try
            If fnChecaSeguranca(Configuracao.Config.Empresa, Configuracao.Config.Usuario, "CTR_RECIPIENTE", "CONSULTAR") Then
                ' Only the property chosen in cboSelecionar is filled in the filter object.
                ' "Geral" sends an empty object, so all records are returned.
                objRecipiente = New basCadastroRecipiente
                ' Each option is matched by its exact label. If the selection matches none of
                ' them, RetornoRecipiente keeps its previous contents and the grid is redrawn from
                ' that list.
                If cboSelecionar.SelectedIndex = cboSelecionar.FindStringExact("Código do Item") Then
                    objRecipiente.Codigo = txtPesquisar.Text
                    RetornoRecipiente = negRecipiente.fnConsultacomWhere(objRecipiente)
                ElseIf (cboSelecionar.SelectedIndex = cboSelecionar.FindStringExact("Geral")) Then
                    RetornoRecipiente = negRecipiente.fnConsultacomWhere(objRecipiente)
                ElseIf (cboSelecionar.SelectedIndex = cboSelecionar.FindStringExact("Descrição")) Then
                    'adcionando Parametro descricao para selcionar a descrição
                    objRecipiente.Descricao = txtPesquisar.Text
                    RetornoRecipiente = negRecipiente.fnConsultacomWhere(objRecipiente)
                ElseIf (cboSelecionar.SelectedIndex = cboSelecionar.FindStringExact("Código de Barras")) Then
                    'adcionando Parametro codigo de barras para selecionar o código de barras
                    objRecipiente.Codigo_barra = txtPesquisar.Text
                    RetornoRecipiente = negRecipiente.fnConsultacomWhere(objRecipiente)
                End If

                sbMontagrid()
            End If
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    Private Sub sbMontagrid()
        Try
            ' The grid is always rebuilt from scratch, so rows never pile up across queries.
            dvgConsulta.Rows.Clear()
            If RetornoRecipiente.Count = 0 Then
                MostraMsg.sbMsgOk("Não Existem Registros!", "AVISO")
            Else
                For Each objRecipiente In RetornoRecipiente
                    ' This column order sets the cell indexes that dvgConsulta_CellDoubleClick
                    ' reads back.
                    dvgConsulta.Rows.Add(objRecipiente.Codigo, objRecipiente.Descricao, objRecipiente.Codigo_barra, objRecipiente.Situacao, objRecipiente.Estado_conserv, objRecipiente.Capacidade_maxlt, objRecipiente.Capacidade_maxkg, objRecipiente.Altura, objRecipiente.Comprimento, objRecipiente.Largura, objRecipiente.Capacidade_maxm3, objRecipiente.Tara)
                Next
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub sbLimpaCampos()
        Try
            ' Returns the form to new-record mode and unlocks the key fields that a grid
            ' double-click locked.
            blnRegistroNovo = True
            txtCodigo.ReadOnly = False
            txtCodigoBarra.ReadOnly = False
            txtCodigo.Text = ""
            txtAltura.Text = ""
            txtComprimento.Text = ""
            txtLargura.Text = ""
            txtLitros.Text = ""
            txtKilo.Text = ""
            txtMc.Text = ""
            txtCodigo.Text = ""
            txtDescricao.Text = ""
            txtCodigoBarra.Text = ""
            ' Resets the situation to index 0, "Disponível", the default for the next insert.
            cboSituacao.SelectedIndex = 0
            txtTara.Text = ""
            txtPesquisar.Text = ""
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub sbKEY_DOWN(sender As Object, e As KeyEventArgs) Handles txtCodigoBarra.KeyDown, txtCodigo.KeyDown, txtLitros.KeyDown, txtKilo.KeyDown, txtMc.KeyDown, txtAltura.KeyDown, txtComprimento.KeyDown, txtLargura.KeyDown, txtTara.KeyDown, txtDtCompra.KeyDown, txtTara.KeyDown, txtPesquisar.KeyDown, txtDescricao.KeyDown, txtGrupo.KeyDown, txtMotorista.KeyDown, txtPlaca.KeyDown, txtRetorno.KeyDown, txtColeta.KeyDown, txtIdentificador.KeyDown, txtSaida.KeyDown, txtContrato.KeyDown
        Try
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub LimparCtrlMToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LimparCtrlMToolStripMenuItem.Click
        Try
            sbExcluir()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    Private Sub frmCadRecipiente_KeyUp(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp
        Try
            ' Ctrl+A is checked here on key release with e.Control, which stays true even when
            ' Shift or Alt is also held.
            If e.KeyCode = Keys.A AndAlso e.Control Then
                sbAlterar()
            End If
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub
End Class
