''' <summary>
''' Windows form for maintaining the items of one collection (coleta) under a contract. It shows the
''' contract's document items in one grid and the collection's saved items in another, and lets the
''' user include, alter or remove collection items. Double-clicking a contract row loads that item
''' into the edit fields and sets blnRegistroNovo, which decides whether include or alter applies;
''' sbLimparCampos returns the form to insert mode with nothing picked. objListaItems, loaded
''' through negColetaItems in sbCarregarTela, is the in-memory list that both grids and every action
''' consult: include appends to it, alter edits its entries in place, and delete reloads the whole
''' screen. Each write asks for confirmation, passes a security check, persists through
''' negColetaItems and then calls sbAlterarStatusCalces for the contract's client.
''' </summary>
Public Class frmItemsdaColeta

    ''' <summary>
    ''' Códigos da Empresa
    ''' </summary>
    Dim intEmpresa As Integer

    ''' <summary>
    ''' Grupo Empresa
    ''' </summary>
    Dim strGrpEmpresa As String

    ''' <summary>
    ''' Objeto Principal
    ''' </summary>
    Dim objContrato As adatbCtr_Geral.Basica.AdatbCtr_Geral

    ''' <summary>
    ''' Objeto da coleta
    ''' </summary>
    Dim objColeta As basContratoColeta

    ''' <summary>
    ''' Objeto do itens da coleta selecionado
    ''' </summary>
    Dim objItemColetaSelecionado As basColetaItems

    ''' <summary>
    ''' Objeto do itens do contrato selecionado
    ''' </summary>
    Dim objItemContratoSelecionado As basDoc_Itm.Basica.BasDoc_Itm

    ''' <summary>
    ''' Lista de itens da coleta
    ''' </summary>
    Dim objListaItems As List(Of basColetaItems)

    ''' <summary>
    ''' Camada Negócio Principal 
    ''' </summary>
    Dim objNegGeral As adatbCtr_Geral.Camadas.Negocio.NegAdatbCtr_Geral

    ''' <summary>
    ''' Acesso Negócio Item da Coleta
    ''' </summary>
    Dim objNegItems As negColetaItems

    ''' <summary>
    ''' Link bindingsource Itens do Contrato
    ''' </summary>
    Dim objBinDocumeItm As BindingSource

    ''' <summary>
    ''' Link bindingsource Itens da Coleta
    ''' </summary>
    Dim objBinColetaItm As BindingSource

    ''' <summary>
    ''' True caso seja um novo registro
    ''' </summary>
    Dim blnRegistroNovo As Boolean = True

#Region "Load Form"

    ''' <param name="p_Empresa">Empresa</param>
    ''' <param name="p_ObjContrato">Objeto contrato</param>
    ''' <param name="p_ContratoColeta">Objeto coleta</param>
    Public Sub New(ByVal p_GrpEmpresa As String, ByVal p_Empresa As Int32, ByVal p_ObjContrato As adatbCtr_Geral.Basica.AdatbCtr_Geral, ByVal p_ContratoColeta As basContratoColeta)

        ' Keeps the contract and collection passed in for the rest of the form's life. Both
        ' business objects are built with the company code and the configured user. A failure here
        ' is only shown to the user, so the form can still open with some of these fields left
        ' unset.
        Try

            ' Chamada necessária ao Windows Form Designer.
            InitializeComponent()
            strGrpEmpresa = p_GrpEmpresa
            intEmpresa = p_Empresa
            objContrato = p_ObjContrato
            objColeta = p_ContratoColeta
            objNegItems = New negColetaItems(p_Empresa, Configuracao.Config.Usuario)
            objNegGeral = New adatbCtr_Geral.Camadas.Negocio.NegAdatbCtr_Geral(p_Empresa, Configuracao.Config.Usuario)


        Catch ex As Exception
            sa_glo_Componentes.MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try

    End Sub

    ''' <summary>
    ''' All screen data is loaded at Load, not in the constructor, so the designer controls exist
    ''' before the grids and combo are filled.
    ''' </summary>
    Private Sub frmItemsdaColeta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Any exception from loading is reported in a message box, and the form still opens.
            sbCarregarTela()


        Catch ex As Exception
            sa_glo_Componentes.MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try


    End Sub

#End Region

#Region "Eventos"

    ''' <summary>
    ''' The button handlers show errors in a message box. The context-menu handlers further down
    ''' rethrow them instead.
    ''' </summary>
    Private Sub btnAlterar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAlterar.Click
        Try
            sbAlterarItem()
        Catch ex As Exception
            sa_glo_Componentes.MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    ''' <summary>
    ''' The same include path is also reached from the context menu and from Ctrl+S and Ctrl+I.
    ''' </summary>
    Private Sub btnIncluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIncluir.Click
        Try
            sbIncluirItem()
        Catch ex As Exception
            sa_glo_Componentes.MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    ''' <summary>
    ''' Removal acts on the item last double-clicked, not on the code typed in the field.
    ''' </summary>
    Private Sub btnExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcluir.Click
        Try
            sbRemoverItem()
        Catch ex As Exception
            sa_glo_Componentes.MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    ''' <summary>
    ''' Clearing also drops the current selection and returns the form to insert mode.
    ''' </summary>
    Private Sub btnLimpar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLimpar.Click
        Try
            sbLimparCampos()
        Catch ex As Exception
            sa_glo_Componentes.MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' Sair
    ''' </summary>
    Private Sub SairToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SairToolStripMenuItem.Click
        ' Unlike the button handlers, the menu handlers rethrow errors, so a failure reaches the
        ' application's unhandled-exception handling instead of the message box.
        Try
            Me.Close()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Incluir
    ''' </summary>
    Private Sub IncluirToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IncluirToolStripMenuItem.Click
        ' Same action as btnIncluir, but errors are rethrown rather than shown.
        Try
            sbIncluirItem()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Alterar
    ''' </summary>
    Private Sub AlterarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlterarToolStripMenuItem.Click
        ' Same action as btnAlterar, but errors are rethrown rather than shown.
        Try
            sbAlterarItem()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Limpar
    ''' </summary>
    Private Sub LimparToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LimparToolStripMenuItem.Click
        ' Same action as btnLimpar, but errors are rethrown rather than shown.
        Try
            sbLimparCampos()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub Titulo1_MenuClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Titulo1.MenuClick
        Try
            ' Show(x, y) takes screen coordinates. The menu therefore opens 5 pixels in from the
            ' form's left edge and just below the title control.
            Me.ContextMenuStrip1.Show(Me.Left + 5, Me.Top + Me.Titulo1.Height + 2)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub grdContratoItens_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

    End Sub

    ''' <summary>
    ''' Métodos de Atalho
    ''' </summary>
    Private Sub frmItemsdaColeta_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        Try
            ' Escape closes the form. The other shortcuts route to the same routines the buttons
            ' use.
            If e.KeyCode = Keys.Escape Then
                Me.Close()
            ElseIf (e.KeyCode = Keys.S AndAlso e.Modifiers = Keys.Control) Then
                sbIncluirItem()
            ElseIf (e.KeyCode = Keys.A AndAlso e.Modifiers = Keys.Control) Then
                sbAlterarItem()
            ElseIf (e.KeyCode = Keys.I AndAlso e.Modifiers = Keys.Control) Then
                sbIncluirItem()
            ElseIf (e.Control AndAlso (e.KeyCode = Keys.E)) Then
                sbRemoverItem()
            ElseIf (e.KeyCode = Keys.M AndAlso e.Modifiers = Keys.Control) Then
                sbLimparCampos()
            End If
        Catch ex As Exception
            sa_glo_Componentes.MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try

    End Sub

#Region "Campos Numericos"

    Private Sub txtQtdMinima_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQtdMinima.KeyPress
        Try
            ' Only digits, control characters such as Backspace, and separators such as space are
            ' let through. Everything else is swallowed by setting Handled, including a decimal
            ' comma or point.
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

    Private Sub txtQtdColetada_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQtdColetada.KeyPress
        Try
            ' Same filter as the minimum-quantity field, so the collected quantity can only be
            ' typed as a whole number.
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


#End Region

    ''' <summary>
    ''' Caso Selecionado
    ''' Carregar itens do contrato
    ''' </summary>
    Private Sub grdContratoItens_CellDoubleClick_1(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdContratoItens.CellDoubleClick
        Try
            ' A header-row double-click gives a RowIndex of -1 and is ignored.
            If e.RowIndex < 0 Then Exit Sub
            SelecionarItemContrato(e.RowIndex)
        Catch ex As Exception
            sa_glo_Componentes.MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    Private Sub txtCodigo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCodigo.Validating
        Try
            ' Errors are shown, but e.Cancel is never set, so focus can still leave the field.
            sbValidatingTxtCodigo()
        Catch ex As Exception
            sa_glo_Componentes.MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    ''' <summary>
    ''' Clique sair
    ''' </summary>
    Private Sub btnSair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSair.Click
        Try
            Me.Close()
        Catch ex As Exception
            sa_glo_Componentes.MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    ''' <summary>
    ''' Valor Unitário
    ''' Calcula o valor total 
    ''' </summary>
    Private Sub txtPrecoUnitario_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPrecoUnitario.Validating

        Try
            ' The total is recalculated whenever either the unit price or the collected quantity
            ' is validated, so the total field follows both inputs.
            sbCalcularValorTotal()
        Catch ex As Exception
            sa_glo_Componentes.MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    ''' <summary>
    ''' Quantidade Coletada
    ''' Calcula o valor total 
    ''' </summary>
    Private Sub txtQtdColetada_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtQtdColetada.Validating

        Try
            sbCalcularValorTotal()
        Catch ex As Exception
            sa_glo_Componentes.MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

#Region "Sub e Funções"

    ''' <summary>
    ''' Seleciona item contrato e carrega itens para alteração e inclusão
    ''' </summary>
    Private Sub SelecionarItemContrato(ByVal Indice As Integer)
        Try

            ' The grid row index is used directly as the list index. This relies on
            ' sbMontaGrdDocumeItm having added the rows in ItensDocumento order and on the rows
            ' keeping that order.
            objItemContratoSelecionado = objContrato.ItensDocumento(Indice)
            ' An item already in the collection puts the form into alter mode. A contract item not
            ' yet collected puts it into insert mode, and this flag is what lets sbIncluirItem or
            ' sbAlterarItem proceed.
            If Not IsNothing(objListaItems.Find(Function(p) p.Coditem = objItemContratoSelecionado.CODMAT)) Then
                blnRegistroNovo = False
            Else
                blnRegistroNovo = True
            End If
            sbCarregarCampos()
            ' Code, description, packaging, unit price and total are locked. Only status,
            ' quantities and the two service values stay editable. sbLimparCampos re-enables them.
            txtCodigo.Enabled = False
            txtDescricao.Enabled = False
            txtEstadoEmbalagem.Enabled = False
            txtPrecoEmbalagem.Enabled = False
            txtPrecoUnitario.Enabled = False
            txtValorTotal.Enabled = False
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#Region "Carregar"

    Private Sub sbCarregarTela()
        Try
            Titulo1.sbAlteraMensagem(1, "Versão: " + System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileVersion)
            Titulo1.sbAlteraMensagem(2, "Operador: " & Configuracao.Config.Usuario)
            Titulo1.Empresa = intEmpresa
            ' The status combo is filled before any item is loaded, because sbCarregarCampos sets
            ' its SelectedIndex.
            sbCarregaCmbStatus()
            sbMontaGrdDocumeItm()
            ' The collection item list must be loaded before sbMontaGrdColetaItm, which reads
            ' objListaItems. It is fetched by contract id and collection id.
            objListaItems = objNegItems.fnConsulta02(objContrato.IDCONTRATO, objColeta.Idcoleta)
            sbMontaGrdColetaItm()

            ' Clearing last leaves the screen in insert mode with no selection. sbRemoverItem
            ' relies on this when it reloads the screen.
            sbLimparCampos()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub sbValidatingTxtCodigo()
        Try
            Dim objDocItm As basDoc_Itm.Basica.BasDoc_Itm

            If txtCodigo.Text <> "" Then
                ' The typed code is trimmed and left-padded with zeros to the configured code
                ' length before matching CODMAT. For example, with a length of 6, "42" becomes
                ' "000042".
                objDocItm = objContrato.ItensDocumento.Find(Function(p) p.CODMAT = txtCodigo.Text.Trim.PadLeft(CInt(Configuracao.Config.IN_TamCodigoItem), "0"c))
                If IsNothing(objDocItm) Then
                    sa_glo_Componentes.MostraMsg.sbMsgOk("Código de item é inválido.",
                                                         "AVISO", sa_glo_Componentes.ImagemMsg.Exclamação)
                    ' An unknown code is blanked out and the descriptive fields are unlocked
                    ' again.
                    txtCodigo.Text = ""
                    txtDescricao.Text = ""
                    txtDescricao.ReadOnly = False
                    txtEstadoEmbalagem.ReadOnly = False
                    txtPrecoEmbalagem.ReadOnly = False
                Else
                    ' Writing back the padded CODMAT makes later exact-match lookups on
                    ' txtCodigo.Text, as in sbIncluirItem, find the same contract item.
                    txtCodigo.Text = objDocItm.CODMAT
                    txtDescricao.Text = objDocItm.DSCMAT
                    txtEstadoEmbalagem.Text = objDocItm.UNDMAT
                    txtPrecoEmbalagem.Text = objDocItm.QTDUND
                    ' Fields filled from the contract item are locked against edits until the code
                    ' is cleared or becomes invalid.
                    txtDescricao.ReadOnly = True
                    txtEstadoEmbalagem.ReadOnly = True
                    txtPrecoEmbalagem.ReadOnly = True
                End If
            Else
                txtDescricao.ReadOnly = False
                txtEstadoEmbalagem.ReadOnly = False
                txtPrecoEmbalagem.ReadOnly = False
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Private Sub sbMontaGrdDocumeItm()
        Try

            ' The grid is rebuilt from scratch each time, so calling this again never duplicates
            ' rows.
            grdContratoItens.Rows.Clear()

            For Each items In objContrato.ItensDocumento
                ' Each contract item becomes one row, with its total formatted as money and its
                ' numeric status converted to text.
                grdContratoItens.Rows.Add(items.CODMAT, items.DSCMAT, items.UNDMAT, items.QTDUND, items.QTDMAT, sa_glo_FuncoesGlobais.Globais.fnFormataValorMonetario(items.VALTOTAL, False, False), fnGetStatusItemColeta(items.STATUS))
            Next

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Monta grid de coleta itens
    ''' </summary>
    Private Sub sbMontaGrdColetaItm()
        Try
            Dim objDocItm As basDoc_Itm.Basica.BasDoc_Itm

            ' Rows are cleared first because this runs after every include and alter to reflect
            ' objListaItems.
            grdColetaItens.Rows.Clear()

            For Each items In objListaItems
                ' The description is not stored on the collection item, so it is taken from the
                ' contract item with the same code. Collection items whose code matches no
                ' contract item get no row.
                objDocItm = objContrato.ItensDocumento.Find(Function(p) items.Coditem = p.CODMAT)

                If Not IsNothing(objDocItm) Then
                    ' The total column is computed as Qtdmat × Valunit rather than read from the
                    ' stored Valtotal. For example, 4 collected at 2.5 shows 10.
                    grdColetaItens.Rows.Add(items.Coditem, objDocItm.DSCMAT, items.Undmat, items.Qtdund, items.Valunit, items.Qtdmat, items.Qtdminima, sa_glo_FuncoesGlobais.Globais.fnFormataValorMonetario(items.Qtdmat * items.Valunit, False, False), fnGetStatusItemColeta(items.Status))
                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Function fnGetStatusItemColeta(ByVal p_Status As Integer) As String
        ' Status codes map to text in the same order as the combo entries: 0 Ativo, 1 Bloqueado, 2
        ' Cancelado. Any other code is shown as the text "0".
        Select Case p_Status
            Case 0
                Return "Ativo"
            Case 1
                Return "Bloqueado"
            Case 2
                Return "Cancelado"
            Case Else
                Return CStr(0)
        End Select
    End Function

    Private Sub sbCarregaCmbStatus()
        cboStatus.Items.Clear()
        cboStatus.Items.Add("Ativo")
        cboStatus.Items.Add("Bloqueado")
        cboStatus.Items.Add("Cancelado")
        ' The position of each combo entry equals its status code, so SelectedIndex is stored
        ' directly as Status and read back the same way.
        cboStatus.SelectedIndex = 0
    End Sub

#End Region

    Private Sub sbIncluirItem()

        ' The date and time are captured once at the start, so the inclusion and last-update
        ' stamps of a new item are identical, in yyyyMMdd and HHmmss form.
        Dim objItemColeta As basColetaItems,
            strDataAtu As String = DateTime.Now.ToString("yyyyMMdd"),
            strHoraAtu As String = DateTime.Now.ToString("HHmmss"),
            objDoc As basDoc_Itm.Basica.BasDoc_Itm

        Try
            objItemColeta = New basColetaItems
            ' The checks run in order: no empty field, insert mode, code not already collected,
            ' user confirms, then the security check. Only after all of these is the quantity
            ' checked.
            If fnValidarCamposVazios() Then
                If blnRegistroNovo Then
                    ' This is an exact match on the field text. A code entered through the
                    ' Validating path has already been padded to CODMAT form.
                    objDoc = objContrato.ItensDocumento.Find(Function(p) p.CODMAT = txtCodigo.Text)
                    If IsNothing(objListaItems.Find(Function(p) p.Coditem = txtCodigo.Text)) Then

                        ' Because AndAlso short-circuits, the INCLUIR permission is checked only
                        ' after the user presses OK.
                        If sa_glo_Componentes.MostraMsg.sbMsgOkCancel("Deseja incluir um novo item?",
                                                                      "AVISO",
                                                                      sa_glo_Componentes.ImagemMsg.Exclamação, 0) = MsgBoxResult.Ok _
                           AndAlso sa_seg_Seguranca.negSeguranca.fnChecaSeguranca(Configuracao.Config.Empresa, Configuracao.Config.Usuario, "CTR_COLETA", "INCLUIR") Then
                            objItemColeta.Idcontrato = objContrato.IDCONTRATO
                            objItemColeta.Idcoleta = objColeta.Idcoleta
                            objItemColeta.Local_coleta = objColeta.Local_coleta
                            objItemColeta.Coditem = txtCodigo.Text
                            objItemColeta.Qtdmat = CDbl(txtQtdColetada.Text)
                            ' Both values are converted with CInt, which rounds to the nearest
                            ' even integer on .5. For example, collected 12 against a contracted
                            ' 10 fails, while 10.4 against 10 becomes 10 and passes.
                            If Not fnValidarQuantidadeColetada(CInt(objItemColeta.Qtdmat), CInt(CDbl(objDoc.QTDMAT))) Then
                                sa_glo_Componentes.MostraMsg.sbMsgOk("Quantidade excede o valor do contrato.",
                                                        "AVISO", sa_glo_Componentes.ImagemMsg.Exclamação)
                                ' Exiting here skips the grid refresh and field clearing, so the
                                ' user keeps the typed values and can correct the quantity.
                                Exit Sub
                            End If
                            objItemColeta.Qtdminima = CDbl(txtQtdMinima.Text)
                            objItemColeta.Valunit = CDbl(txtPrecoUnitario.Text)
                            objItemColeta.Valtotal = CDbl(txtValorTotal.Text)
                            ' IPI, ICMS and tax situation are copied from the contract item and
                            ' are never typed by the user.
                            objItemColeta.Percipi = objDoc.PERCIPI
                            objItemColeta.Percicms = objDoc.PERCICMS
                            objItemColeta.Sittrib = objDoc.SITTRIB
                            objItemColeta.Dtinc = strDataAtu
                            objItemColeta.Hrinc = strHoraAtu
                            objItemColeta.Dtatu = strDataAtu
                            objItemColeta.Hratu = strHoraAtu
                            objItemColeta.Usuario = Configuracao.Config.Usuario
                            ' The combo position is stored as the status code, as set up in
                            ' sbCarregaCmbStatus.
                            objItemColeta.Status = cboStatus.SelectedIndex
                            objItemColeta.Undmat = txtEstadoEmbalagem.Text
                            objItemColeta.Qtdund = CDbl(txtPrecoEmbalagem.Text)
                            objItemColeta.Valincineracao = CDbl(txtIncinerada.Text)
                            objItemColeta.Valautoclave = CDbl(txtAutoClave.Text)
                            ' The item is persisted first, and then the same object is added to
                            ' the in-memory list. This avoids reloading from the database.
                            objNegItems.sbPersistir(objItemColeta)
                            objListaItems.Add(objItemColeta)
                            ' The list is re-sorted by item code, so the collection grid shows
                            ' items in code order after each inclusion.
                            objListaItems.Sort(Function(x, y) x.Coditem.CompareTo(y.Coditem))
                            Dim objNegCal = New sa_ctr_Cadastros.negsatbcad_cl_rel
                            ' After a successful write, the status recalculation for the
                            ' contract's client is run.
                            objNegCal.sbAlterarStatusCalces(objContrato.EMPRESA, objContrato.CODCADFORCLI)
                            sa_glo_Componentes.MostraMsg.sbMsgOk("Registro Salvo!",
                                                   "AVISO")
                        End If
                    Else
                        sa_glo_Componentes.MostraMsg.sbMsgOk("Item já incluído.",
                                                        "AVISO", sa_glo_Componentes.ImagemMsg.Exclamação)
                    End If
                    ' This refresh and clear run after a save, a cancel or a duplicate-code
                    ' message alike, which leaves the form in insert mode.
                    sbMontaGrdColetaItm()
                    sbLimparCampos()
                Else
                    ' Reached when a collected item was double-clicked. Changing it must go
                    ' through alter instead.
                    sa_glo_Componentes.MostraMsg.sbMsgOk("Registro Já incluído.",
                                           "AVISO", sa_glo_Componentes.ImagemMsg.Exclamação)

                End If
            Else
                sa_glo_Componentes.MostraMsg.sbMsgOk("Preencha todos os campos!",
                                        "AVISO", sa_glo_Componentes.ImagemMsg.Exclamação)

            End If


        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Function fnValidarQuantidadeColetada(ByVal QtdColetada As Integer, ByVal qtdPermitida As Integer) As Boolean
        ' Equal quantities pass; only a collected quantity above the contracted one is rejected.
        Return QtdColetada <= qtdPermitida
    End Function

    Private Function fnValidarCamposVazios() As Boolean
        ' Any field that is empty or only whitespace fails. sbLimparCampos pre-fills autoclave and
        ' minimum quantity with "0", so those pass unless the user clears them.
        If txtAutoClave.Text.Trim = "" Then
            Return False
        ElseIf txtCodigo.Text.Trim = "" Then
            Return False
        ElseIf txtDescricao.Text.Trim = "" Then
            Return False
        ElseIf txtEstadoEmbalagem.Text.Trim = "" Then
            Return False
        ElseIf txtIncinerada.Text.Trim = "" Then
            Return False
        ElseIf txtPrecoEmbalagem.Text.Trim = "" Then
            Return False
        ElseIf txtPrecoUnitario.Text.Trim = "" Then
            Return False
        ElseIf txtQtdColetada.Text.Trim = "" Then
            Return False
        ElseIf txtQtdMinima.Text.Trim = "" Then
            Return False
        ElseIf txtValorTotal.Text.Trim = "" Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Removal targets objItemContratoSelecionado, which only a double-click on the contract grid
    ''' sets and sbLimparCampos clears. The item removed is the one double-clicked, not whatever
    ''' is typed in txtCodigo.
    ''' </summary>
    Private Sub sbRemoverItem()
        Try
            ' objItemContratoSelecionado is Nothing until a row is double-clicked, and again after
            ' any clear or reload.
            If IsNothing(objItemContratoSelecionado) Then
                sa_glo_Componentes.MostraMsg.sbMsgOk("Nenhum Item Selecionado",
                                                           "AVISO", sa_glo_Componentes.ImagemMsg.Exclamação)
                Exit Sub
            End If

            Dim objColetaItm As basColetaItems
            ' The contract item selects the collection entry by code. A contract item that was
            ' never collected ends here with the "inexistente" message.
            objColetaItm = objListaItems.Find(Function(p) p.Coditem = objItemContratoSelecionado.CODMAT)

            If IsNothing(objColetaItm) Then
                sa_glo_Componentes.MostraMsg.sbMsgOk("Item inexistente.",
                                                           "AVISO", sa_glo_Componentes.ImagemMsg.Exclamação)
                Exit Sub
            End If

            If sa_glo_Componentes.MostraMsg.sbMsgOkCancel("Deseja excluir item?",
                                                          "AVISO",
                                                          sa_glo_Componentes.ImagemMsg.Exclamação, 0) = MsgBoxResult.Ok Then

                ' Movements are fetched by contract, collection and item code, with the numeric
                ' ids passed as strings.
                Dim listItm As List(Of basMovCol) = objNegItems.fnConsultaMOVCOL(CStr(objColetaItm.Idcontrato), CStr(objColetaItm.Idcoleta), objColetaItm.Coditem)
                If fnPodeRemover(listItm) Then
                    ' The EXCLUIR permission is checked only after confirmation and after the
                    ' movement check have both passed.
                    If sa_seg_Seguranca.negSeguranca.fnChecaSeguranca(Configuracao.Config.Empresa, Configuracao.Config.Usuario, "CTR_COLETA", "EXCLUIR") Then
                        objNegItems.sbDeletar(objColetaItm)
                        Dim objNegCal = New sa_ctr_Cadastros.negsatbcad_cl_rel
                        objNegCal.sbAlterarStatusCalces(objContrato.EMPRESA, objContrato.CODCADFORCLI)
                        sa_glo_Componentes.MostraMsg.sbMsgOk("O item foi excluído com sucesso.",
                                                           "AVISO", sa_glo_Componentes.ImagemMsg.Informação)
                        ' A full reload refreshes objListaItems from the database instead of
                        ' removing the entry locally. It also clears the selection.
                        sbCarregarTela()
                    End If
                Else
                    sa_glo_Componentes.MostraMsg.sbMsgOk("Não foi possível excluir o produto devido a uma movimentação existente.",
                                                           "AVISO", sa_glo_Componentes.ImagemMsg.Exclamação)
                End If
            End If


        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Returns True for an empty list. Only movements with STATUS "3" and a NUMDOC other than "0"
    ''' are checked, and the first one whose document fails fnConsultaStatusDOC blocks removal.
    ''' </summary>
    Private Function fnPodeRemover(ByVal Itens As List(Of basMovCol)) As Boolean


        For Each objItem In Itens
            ' STATUS and NUMDOC are compared as strings, so "3" and "0" must match exactly.
            If objItem.STATUS = "3" AndAlso objItem.NUMDOC <> "0" Then
                If Not objNegItems.fnConsultaStatusDOC(Configuracao.Config.Empresa.ToString(), objItem.NUMDOC) Then
                    Return False
                End If
            End If
        Next

        Return True


    End Function

    Private Sub sbAlterarItem()
        Dim objItemColeta As basColetaItems,
            strDataAtu As String = DateTime.Now.ToString("yyyyMMdd"),
            strHoraAtu As String = DateTime.Now.ToString("HHmmss")

        Try
            objItemColeta = New basColetaItems
            ' Alter applies only after a double-click on an already collected item. In insert mode
            ' this routine does nothing and shows no message.
            If Not blnRegistroNovo Then
                If sa_glo_Componentes.MostraMsg.sbMsgOkCancel("Deseja realizar alteração?",
                                                              "AVISO",
                                                              sa_glo_Componentes.ImagemMsg.Exclamação, 0) = MsgBoxResult.Ok _
                    AndAlso sa_seg_Seguranca.negSeguranca.fnChecaSeguranca(Configuracao.Config.Empresa, Configuracao.Config.Usuario, "CTR_COLETA", "ALTERAR") Then
                    ' The object found is the same instance held in objListaItems. Setting its
                    ' properties changes the list directly, which is why no reload follows.
                    objItemColeta = objListaItems.Find(Function(p) p.Coditem = txtCodigo.Text)
                    objItemColeta.Status = cboStatus.SelectedIndex
                    ' An empty autoclave field is saved as 0. For example, "" gives 0 and "15"
                    ' gives 15. Incineration has no such default.
                    objItemColeta.Valautoclave = CDbl(IIf(txtAutoClave.Text = "", 0, txtAutoClave.Text))
                    objItemColeta.Valincineracao = CDbl(txtIncinerada.Text)
                    objItemColeta.Valtotal = CDbl(txtValorTotal.Text)
                    objItemColeta.Qtdminima = CDbl(txtQtdMinima.Text)
                    ' Only status, service values, total, minimum and collected quantity, plus the
                    ' update stamps and user, are written. Unit price and packaging keep their
                    ' stored values, and no check against the contracted quantity is made here.
                    objItemColeta.Qtdmat = CDbl(txtQtdColetada.Text)
                    objItemColeta.Hratu = strHoraAtu
                    objItemColeta.Dtatu = strDataAtu
                    objItemColeta.Usuario = Configuracao.Config.Usuario
                    objNegItems.sbPersistir(objItemColeta)
                    sa_glo_Componentes.MostraMsg.sbMsgOk("Registro Salvo!",
                                            "AVISO")
                    ' The grid is rebuilt from the edited list entries, so the new values show
                    ' without a database reload.
                    sbMontaGrdColetaItm()
                    Dim objNegCal = New sa_ctr_Cadastros.negsatbcad_cl_rel
                    objNegCal.sbAlterarStatusCalces(objContrato.EMPRESA, objContrato.CODCADFORCLI)
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub sbLimparCampos()
        Try
            ' Autoclave and minimum quantity default to "0". All other fields are blanked and must
            ' be filled before an include passes fnValidarCamposVazios.
            txtAutoClave.Text = "0"
            txtCodigo.Text = ""
            txtEstadoEmbalagem.Text = ""
            txtDescricao.Text = ""
            txtIncinerada.Text = ""
            txtPrecoEmbalagem.Text = ""
            txtPrecoUnitario.Text = ""
            txtQtdColetada.Text = ""
            txtQtdMinima.Text = "0"
            txtValorTotal.Text = ""
            ' Resets to insert mode with no item picked. Status and the ReadOnly flags set by
            ' sbValidatingTxtCodigo are not reset here.
            blnRegistroNovo = True
            objItemContratoSelecionado = Nothing
            ' This re-enables the fields that SelecionarItemContrato disabled, so a code can be
            ' typed again in insert mode.
            txtDescricao.Enabled = True
            txtCodigo.Enabled = True
            txtPrecoUnitario.Enabled = True
            txtValorTotal.Enabled = True
            txtEstadoEmbalagem.Enabled = True
            txtPrecoEmbalagem.Enabled = True
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub sbCarregarCampos()
        Try
            Dim objItemColeta As basColetaItems
            ' The fields are filled from the stored collection item when one exists for the
            ' selected code, and otherwise from the contract item's defaults.
            objItemColeta = objListaItems.Find(Function(p) p.Coditem = objItemContratoSelecionado.CODMAT)
            If Not IsNothing(objItemColeta) Then
                txtCodigo.Text = objItemColeta.Coditem
                txtDescricao.Text = objItemContratoSelecionado.DSCMAT
                ' The stored status code becomes the combo position, which works because codes 0
                ' to 2 match the combo order.
                cboStatus.SelectedIndex = objItemColeta.Status
                txtEstadoEmbalagem.Text = objItemColeta.Undmat
                txtPrecoEmbalagem.Text = CStr(objItemColeta.Qtdund)
                txtPrecoUnitario.Text = CStr(objItemColeta.Valunit)
                txtQtdColetada.Text = CStr(objItemColeta.Qtdmat)
                txtQtdMinima.Text = CStr(objItemColeta.Qtdminima)
                txtValorTotal.Text = sa_glo_FuncoesGlobais.Globais.fnFormataValorMonetario(objItemColeta.Valtotal, False, False)
                txtAutoClave.Text = CStr(objItemColeta.Valautoclave)
                txtIncinerada.Text = CStr(objItemColeta.Valincineracao)
            Else
                ' For an item not yet collected, the contracted quantity is proposed as the
                ' collected quantity. The minimum, autoclave and incineration values start at "0".
                txtCodigo.Text = objItemContratoSelecionado.CODMAT
                txtDescricao.Text = objItemContratoSelecionado.DSCMAT
                cboStatus.SelectedIndex = objItemContratoSelecionado.STATUS
                txtEstadoEmbalagem.Text = objItemContratoSelecionado.UNDMAT
                txtPrecoEmbalagem.Text = CStr(objItemContratoSelecionado.QTDUND)
                txtPrecoUnitario.Text = CStr(objItemContratoSelecionado.VALUNIT)
                txtQtdColetada.Text = CStr(objItemContratoSelecionado.QTDMAT)
                txtQtdMinima.Text = "0"
                txtValorTotal.Text = sa_glo_FuncoesGlobais.Globais.fnFormataValorMonetario(objItemContratoSelecionado.VALTOTAL, False, False)
                txtAutoClave.Text = "0"
                txtIncinerada.Text = "0"
            End If


        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub sbCalcularValorTotal()
        Try
            ' The total is unit price × collected quantity, formatted as money. For example, 2.5 ×
            ' 4 gives 10. An empty or non-numeric field makes CDbl throw, and the Validating
            ' handler then shows the error.
            txtValorTotal.Text = sa_glo_FuncoesGlobais.Globais.fnFormataValorMonetario((CDbl(txtPrecoUnitario.Text) * CDbl(txtQtdColetada.Text)).ToString, False, False)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

End Class
