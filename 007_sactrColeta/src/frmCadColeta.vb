''' <summary>
''' Windows Forms window that lists, registers and edits the collection points (basContratoColeta)
''' of the one contract handed to the constructor. On load, sbCarregarTela fills the status, region
''' and collection-day selectors and binds all points of the contract to the grid through
''' sbCarregarGrid. A double-click copies a grid row into objColetaSelecionada and the fields and
''' sets blnRegistroNovo to False, so sbCadContrato then updates that point; sbLimparCampos sets it
''' back to True. Both save paths check the required fields, fill a basContratoColeta, persist it
''' through negColeta, call sbAlterarStatusCalces for the contract's client and reload the grid. The
''' address and items dialogs receive the selected point.
''' </summary>
Public Class frmCadColeta
    ''' <summary>
    ''' Set once in the constructor and passed on to the title bar and to the address and items
    ''' dialogs.
    ''' </summary>
    Private intEmpresa As Integer 'Empresa P/Conexão
    ''' <summary>
    ''' Business object for points: it persists them, issues new Idcoleta values through fnHDR and
    ''' queries the points of a contract.
    ''' </summary>
    Dim negColeta As negContratoColeta
    ''' <summary>
    ''' Rows behind the grid. Each load or search replaces it with a new list, and the double-click
    ''' handler indexes it by grid row.
    ''' </summary>
    Private objPontosColeta As List(Of basContratoColeta)
    ''' <summary>
    ''' Record filled only by sbAdicionarRegistro. It is replaced with a fresh instance after each
    ''' successful insert, so no value from the previous insert is carried over.
    ''' </summary>
    Dim objColetaUnica As basContratoColeta
    ''' <summary>
    ''' The contract whose points are shown. It supplies IDCONTRATO for queries, IDENTIFICADOR for
    ''' new identifiers, and the company and client codes.
    ''' </summary>
    Private objContrato As adatbCtr_Geral.Basica.AdatbCtr_Geral
    Dim objBinding As BindingSource
    ''' <summary>
    ''' Source lists of cboDias and cboRegiao. Saving and loading look up codes and positions in
    ''' these lists, so they must stay the combos' data sources.
    ''' </summary>
    Private objDiaColeta As List(Of sa_ctr_Cadastros.basDIACOLETA)
    Private objRegiao As List(Of sa_ctr_Cadastros.basCadastroRegiao)
    Private objnegColeta As sa_ctr_Cadastros.negDIACOLETA
    Private objnegRegiao As sa_ctr_Cadastros.negCadastroRegiao
    ''' <summary>
    ''' True makes sbCadContrato insert a new point, and False makes it update objColetaSelecionada.
    ''' The grid double-click sets it to False and sbLimparCampos sets it to True. A save leaves it
    ''' unchanged.
    ''' </summary>
    Dim blnRegistroNovo As Boolean = True
    ''' <summary>
    ''' Stays Nothing until the first grid double-click. sbLimparCampos does not reset it, so the
    ''' items and address dialogs still target the last point picked.
    ''' </summary>
    Private objColetaSelecionada As basContratoColeta

    ''' <summary>
    ''' Creates the business objects bound to the company and user, then empty lists and the binding
    ''' source. Failures are shown in a message instead of being thrown, so the form object is still
    ''' constructed.
    ''' </summary>
    Sub New(ByVal empresa As Integer, ByVal usuario As String, ByVal p_objContrato As adatbCtr_Geral.Basica.AdatbCtr_Geral)
        Try
            InitializeComponent()
            intEmpresa = empresa
            negColeta = New negContratoColeta(empresa, usuario)
            objnegColeta = New sa_ctr_Cadastros.negDIACOLETA(empresa, usuario)
            objnegRegiao = New sa_ctr_Cadastros.negCadastroRegiao(empresa, usuario)
            objPontosColeta = New List(Of basContratoColeta)
            objColetaUnica = New basContratoColeta
            objContrato = New adatbCtr_Geral.Basica.AdatbCtr_Geral
            objDiaColeta = New List(Of sa_ctr_Cadastros.basDIACOLETA)
            objRegiao = New List(Of sa_ctr_Cadastros.basCadastroRegiao)
            objBinding = New BindingSource
            objContrato = p_objContrato

        Catch ex As Exception
            sa_glo_Componentes.MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try

    End Sub


    Private Sub btnEndereco_Click(sender As Object, e As EventArgs) Handles btnEndereco.Click
        Try
            ' The point picked in the grid (it holds the contract and the point) receives the address.
            Using fEndereco As New frmOutroEndereco(intEmpresa, Configuracao.Config.Usuario, objColetaSelecionada)
                fEndereco.ShowDialog()
            End Using
        Catch ex As Exception
            sa_glo_Componentes.MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub


    Private Sub btnSalvar_Click(sender As Object, e As EventArgs) Handles btnSalvar.Click
        Try
            ' sbCadContrato inserts or updates depending on blnRegistroNovo and shows its own
            ' errors.
            sbCadContrato()
        Catch ex As Exception
            sa_glo_Componentes.MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        Try
            ' sbAdicionarRegistro always inserts, whatever blnRegistroNovo holds, so this button
            ' adds a new point even while an existing one is loaded.
            sbAdicionarRegistro()
        Catch ex As Exception
            sa_glo_Componentes.MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    Private Sub btnSair_Click(sender As Object, e As EventArgs) Handles btnSair.Click
        Try
            Me.Close()
        Catch ex As Exception
            sa_glo_Componentes.MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    Private Sub Botao1_Click(sender As Object, e As EventArgs) Handles btnLimpar.Click
        Try
            ' Clears the text fields and returns the form to insert mode.
            sbLimparCampos()
        Catch ex As Exception
            sa_glo_Componentes.MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    Private Sub btnConsulta_Click(sender As Object, e As EventArgs) Handles btnConsulta.Click
        Try
            sbConsultaContrato()
        Catch ex As Exception
            sa_glo_Componentes.MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the buttons, the menu handlers rethrow instead of showing the error. sbCadContrato
    ''' catches and shows its own errors, so only failures outside it reach these handlers.
    ''' </summary>
    Private Sub SairToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SairToolStripMenuItem.Click
        Try
            Me.Close()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub IncluirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles IncluirToolStripMenuItem.Click
        Try
            sbCadContrato()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub AlterarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AlterarToolStripMenuItem.Click
        Try
            sbCadContrato()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub LimparToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LimparToolStripMenuItem.Click
        Try
            sbLimparCampos()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub frmCadColeta_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            If (e.KeyCode = Keys.Escape) Then
                Me.Close()
            ElseIf e.KeyCode = Keys.Enter Then
                If cboSelecionar.Focused Then
                End If
            ElseIf e.KeyCode = Keys.S AndAlso e.Modifiers = Keys.Control Then
                sbCadContrato()
            ElseIf (e.KeyCode = Keys.A AndAlso e.Modifiers = Keys.Control) Then
                sbCadContrato()
            ElseIf (e.KeyCode = Keys.I AndAlso e.Modifiers = Keys.Control) Then
                sbCadContrato()
            ElseIf (e.KeyCode = Keys.P AndAlso e.Modifiers = Keys.Control) Then
                sbConsultaContrato()
            ElseIf (e.KeyCode = Keys.M AndAlso e.Modifiers = Keys.Control) Then
                sbLimparCampos()
            End If
        Catch ex As Exception
            sa_glo_Componentes.MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    Private Sub frmCadColeta_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        Try


        Catch ex As Exception
            sa_glo_Componentes.MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub
    Private Sub Titulo1_MenuClick(sender As Object, e As EventArgs) Handles Titulo1.MenuClick
        Try
            ' Me.Left and Me.Top are the form's position, so the menu opens 5 pixels inside the
            ' left edge, just below the title control.
            ContextMenuStrip1.Show(Me.Left + 5, Me.Top + Titulo1.Height + 2)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Filter for the first day of the collection period. Digits, control keys such as Backspace
    ''' and separators such as space pass, and any other key is swallowed. The save paths then pad
    ''' the text to two digits and convert it with CInt.
    ''' </summary>
    Private Sub txtDDi_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDDi.KeyPress
        Try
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
    ''' Same filter as txtDDi, applied to the last day of the period.
    ''' </summary>
    Private Sub txtDDf_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDDf.KeyPress
        Try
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
    ''' State field filter: it lets letters, control keys and separators through and blocks digits
    ''' and punctuation.
    ''' </summary>
    Private Sub txtUf_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtUf.KeyPress
        Try
            If Char.IsLetter(e.KeyChar) Then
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

    Private Sub cboSelecionar_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSelecionar.SelectedIndexChanged
        Try
            ' The search box is disabled and emptied for "Geral", which takes no search term, and
            ' while the combo shows the "Escolha Opção" text. Any other choice enables it.
            If cboSelecionar.SelectedItem = "Geral" Or cboSelecionar.Text = "Escolha Opção" Then
                txtPesquisar.Enabled = False
                txtPesquisar.Text = ""
            Else
                txtPesquisar.Enabled = True
            End If

            txtPesquisar.Select()
            ' Every change of option empties the grid rows and the search text. Setting
            ' SelectedIndex in sbCarregarTela raises this handler before the grid is bound.
            dgvConsulta.Rows.Clear()
            txtPesquisar.Text = ""
        Catch ex As Exception
            sa_glo_Componentes.MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    Private Sub frmCadColeta_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            sbCarregarTela()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub dgvConsulta_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvConsulta.CellDoubleClick
        Try
            ' Header clicks give RowIndex -1 and are ignored.
            If e.RowIndex < 0 Then Exit Sub
            blnRegistroNovo = False
            txtId.Enabled = False
            ' The row index is used directly as a position in objPontosColeta, the list currently
            ' bound to the grid. Setting edit mode and locking txtId first makes the next
            ' sbCadContrato update this point.
            objColetaSelecionada = objPontosColeta(e.RowIndex)
            sbCarregarCampos()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub Botao1_Click_1(sender As Object, e As EventArgs) Handles btnItemsdaColeta.Click
        Try

            sbItemsdaColeta()
        Catch ex As Exception
            sa_glo_Componentes.MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub
    Private Sub sbCarregarTela()
        Try
            ' The title shows the executing assembly's file version and the current operator.
            Titulo1.sbAlteraMensagem(1, "Versão: " & System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileVersion)
            Titulo1.sbAlteraMensagem(2, "Operador: " & Configuracao.Config.Usuario)
            Titulo1.Empresa = intEmpresa
            ' Only the columns defined on the grid are shown, not one per property of
            ' basContratoColeta.
            dgvConsulta.AutoGenerateColumns = False

            cboSelecionar.Items.Add("Geral")
            cboSelecionar.Items.Add("Identificador")
            cboSelecionar.Items.Add("Ponto de Coleta")
            ' Raises cboSelecionar_SelectedIndexChanged, which disables the search box for
            ' "Geral".
            cboSelecionar.SelectedIndex = 0

            cboRegiao.SelectedIndex = 0
            cboDias.SelectedIndex = 0
            ' The item order gives Ativo index 0, Bloqueado 1 and Cancelado 2, which match the
            ' Status codes. Several places use SelectedIndex as the status value, so this order
            ' must stay.
            cboStatus.Items.Add("Ativo")
            cboStatus.Items.Add("Bloqueado")
            cboStatus.Items.Add("Cancelado")
            cboStatus.SelectedIndex = 0
            ' New points default to hospital residue, which is Tipo_residuo 0.
            rbHospitalar.Checked = True
            txtId.Enabled = False

            ' Regions of the contract's company group and company. The combo shows Descricao and
            ' returns Codigo as SelectedValue, and the save paths search objRegiao with that
            ' value.
            objRegiao = objnegRegiao.fnConsulta01(objContrato.GRPEMPRESA, objContrato.EMPRESA)
            cboRegiao.DataSource = objRegiao
            cboRegiao.DisplayMember = "Descricao"
            cboRegiao.ValueMember = "Codigo"

            ' All collection days, bound the same way: Descricao is shown and Codigo is the value.
            objDiaColeta = objnegColeta.fnConsultaTodos
            cboDias.DataSource = objDiaColeta
            cboDias.DisplayMember = "Descricao"
            cboDias.ValueMember = "Codigo"

            sbCarregarGrid()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Saves the form either as a new point (blnRegistroNovo) or onto the selected point. It then
    ''' reloads the grid via sbCarregarGrid. Any failed required-field check shows a notice
    ''' and returns before anything is persisted.
    ''' </summary>
    Private Sub sbCadContrato()
        ' The date (yyyyMMdd) and time (HHmmss) strings are built before validation, so every
        ' stamp written in this call uses the same values.
        Dim hdrData As String = DateTime.Now.ToString("yyyyMMdd")
        Dim hdrTime As String = DateTime.Now.ToString("HHmmss")
        Try
            Dim objColeta = New basContratoColeta
            ' Required fields are checked in this order: contact, point, phone (DDD and number),
            ' then both period days. The first empty field shows its notice and ends the save.
            If txtContato.Text.Trim = "" Then
                sa_glo_Componentes.MostraMsg.sbMsgOk("Informe o campo Contato.", "AVISO", sa_glo_Componentes.ImagemMsg.Exclamação)
                Exit Sub
            End If

            If txtPontoColeta.Text.Trim = "" Then
                sa_glo_Componentes.MostraMsg.sbMsgOk("Informe o ponto de coleta.", "AVISO", sa_glo_Componentes.ImagemMsg.Exclamação)
                Exit Sub
            End If

            If txtDDD.Text.Trim = "" OrElse txtTelefone.Text.Trim = "" Then
                sa_glo_Componentes.MostraMsg.sbMsgOk("Informe o telefone.", "AVISO", sa_glo_Componentes.ImagemMsg.Exclamação)
                Exit Sub
            End If
            If txtDDi.Text.Trim = "" OrElse txtDDf.Text.Trim = "" Then
                sa_glo_Componentes.MostraMsg.sbMsgOk("Informe o período da coleta.", "AVISO", sa_glo_Componentes.ImagemMsg.Exclamação)
                Exit Sub
            End If
            'Status
            If cboStatus.SelectedIndex = cboStatus.FindStringExact("Ativo") Then
                objColeta.Status = 0
            ElseIf cboStatus.SelectedIndex = cboStatus.FindStringExact("Bloqueado") Then
                objColeta.Status = 1
            ElseIf cboStatus.SelectedIndex = cboStatus.FindStringExact("Cancelado") Then
                objColeta.Status = 2
            End If

            'Regiao
            Dim objRegDes = objRegiao.Find(Function(c) c.Codigo = cboRegiao.SelectedValue)

            'dias de coleta
            Dim Objdia = objDiaColeta.Find(Function(c) c.Codigo = cboDias.SelectedValue)

            'tipo de residuo
            If rbHospitalar.Checked Then
                objColeta.Tipo_residuo = 0
            ElseIf rbIndustrial.Checked Then
                objColeta.Tipo_residuo = 1
            Else
                objColeta.Tipo_residuo = 2
            End If
            ' A single digit gets a leading zero, so "5" becomes "05" in the box. CInt gives 5
            ' either way, so the padding only changes the displayed text.
            txtDDi.Text = txtDDi.Text.PadLeft(2, "0")
            txtDDf.Text = txtDDf.Text.PadLeft(2, "0")

            ' In the insert path, a region or day that was not found leaves that field unset.
            If objRegDes IsNot Nothing Then : objColeta.Regiao = objRegDes.Codigo : End If
            If Objdia IsNot Nothing Then : objColeta.Dia_coleta = Objdia.Codigo : End If

            If blnRegistroNovo Then
                ' fnGerarIdentificador runs before sbPersistir, so the new point is not yet
                ' counted. With 2 stored points it gets the suffix "002", and the first point of a
                ' contract gets the contract identifier itself. The inclusion and update stamps
                ' are both set to now.
                objColeta.Idcoleta = negColeta.fnHDR()
                objColeta.Codcaduni = (objContrato.CODCADUNIFORCLI)
                objColeta.Ident_contrato = fnGerarIdentificador()
                objColeta.Identificador_num = objColeta.Ident_contrato
                objColeta.Idcontrato = (objContrato.IDCONTRATO)
                objColeta.Local_coleta = (objContrato.CODCADFORCLI)
                objColeta.Telefone = (txtTelefone.Text)
                objColeta.Usuario = Configuracao.Config.Usuario
                objColeta.Hratu = hdrTime
                objColeta.Hrinc = hdrTime
                objColeta.Dtatu = hdrData
                objColeta.Dtinc = hdrData
                objColeta.Dia_ini_coleta = CInt(txtDDi.Text)
                objColeta.Dia_fim_coleta = CInt(txtDDf.Text)
                objColeta.Ponto_coleta = txtPontoColeta.Text
                objColeta.Codigo_ddd = txtDDD.Text
                objColeta.Cei = txtCodigocei.Text
                objColeta.Contato = txtContato.Text
                objColeta.Cidade = txtCidade.Text
                objColeta.Cep = txtCep.Text
                objColeta.Endereco = txtEndereco.Text
                objColeta.Complemento = txtComplemento.Text
                objColeta.Uf = txtUf.Text
                objColeta.Numero = txtNumero.Text
                objColeta.Bairro = txtBairro.Text
                objColeta.Observacao_compl = txtDocumento.Text
                objColeta.Observacao = txtColeta.Text

                negColeta.sbPersistir(objColeta)
                sa_glo_Componentes.MostraMsg.sbMsgOk("Registro Salvo!", "AVISO")
            Else
                ' objColeta now refers to the selected point itself, an element of
                ' objPontosColeta, so the list shows the changes even before the reload. Idcoleta,
                ' Ident_contrato and the inclusion stamps are kept as loaded.
                objColeta = objColetaSelecionada
                objColeta.Regiao = objRegDes.Codigo
                objColeta.Codcaduni = (objContrato.CODCADUNIFORCLI)
                ' Overwrites the text-based status mapping above with the raw index. Given the
                ' item order set in sbCarregarTela, both give the same code.
                objColeta.Status = (cboStatus.SelectedIndex)
                objColeta.Dia_coleta = Objdia.Codigo
                objColeta.Hratu = hdrTime
                objColeta.Dtatu = hdrData
                objColeta.Telefone = (txtTelefone.Text)
                objColeta.Codigo_ddd = txtDDD.Text
                objColeta.Usuario = Configuracao.Config.Usuario
                objColeta.Ponto_coleta = txtPontoColeta.Text
                objColeta.Cei = txtCodigocei.Text
                objColeta.Dia_ini_coleta = CInt(txtDDi.Text)
                objColeta.Dia_fim_coleta = CInt(txtDDf.Text)
                objColeta.Contato = txtContato.Text
                objColeta.Cidade = txtCidade.Text
                objColeta.Cep = txtCep.Text
                objColeta.Endereco = txtEndereco.Text
                objColeta.Complemento = txtComplemento.Text
                objColeta.Uf = txtUf.Text
                objColeta.Numero = txtNumero.Text
                objColeta.Bairro = txtBairro.Text
                objColeta.Observacao_compl = txtDocumento.Text
                objColeta.Observacao = txtColeta.Text
                If rbHospitalar.Checked Then
                    objColeta.Tipo_residuo = 0
                ElseIf rbIndustrial.Checked Then
                    objColeta.Tipo_residuo = 1
                Else
                    objColeta.Tipo_residuo = 2
                End If

                negColeta.sbPersistir(objColeta)
                sa_glo_Componentes.MostraMsg.sbMsgOk("Registro Salvo!", "AVISO")
            End If

            'Ativar calce 
            Dim negsatbcad_cl_rel As sa_ctr_Cadastros.negsatbcad_cl_rel = New sa_ctr_Cadastros.negsatbcad_cl_rel()
            ' Runs after every successful save, insert or update, with the contract's company and
            ' client code.
            negsatbcad_cl_rel.sbAlterarStatusCalces(objContrato.EMPRESA, objContrato.CODCADFORCLI)

            ' Reloads every point of the contract, so the next identifier counts them all.
            sbCarregarGrid()
            ' Shows the saved point's identifier. For an update it is the identifier it already
            ' had.
            txtId.Text = objColeta.Ident_contrato


        Catch ex As Exception
            ' Errors are shown, not thrown. A failure after sbPersistir, for example in
            ' sbAlterarStatusCalces, leaves the point saved but the grid not reloaded.
            sa_glo_Componentes.MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try

    End Sub
    ''' <summary>
    ''' Builds the identifier for the next point from the contract identifier and the number of
    ''' points of the contract. It drops the last three characters and appends the count padded to
    ''' three digits. For example, with "12345000" and 2 loaded points the result is "12345" &amp;
    ''' "002" = "12345002". With no points it returns the contract identifier unchanged. When the
    ''' contract has points, the identifier must have at least 3 characters or Substring raises. The
    ''' points are counted in the database, not in objPontosColeta, which a filtered search narrows.
    ''' A count of 1000 or more is not truncated and yields four digits.
    ''' </summary>
    Private Function fnGerarIdentificador() As String
        Try
            Dim intPontos = negColeta.fnConsultaExtendida(objContrato.IDCONTRATO).Count
            If intPontos >= 1 Then
                Return objContrato.IDENTIFICADOR.Substring(0, objContrato.IDENTIFICADOR.Length - 3) & intPontos.ToString.PadLeft(3, "0")
            End If

            Return objContrato.IDENTIFICADOR
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Private Sub sbConsultaContrato()
        Try
            Dim objsql = New basContratoColeta
            Dim objColeta = New List(Of basContratoColeta)

            ' Index 0 shows a notice and stops before any query runs.
            If cboSelecionar.SelectedIndex = 0 Then
                sa_glo_Componentes.MostraMsg.sbMsgOk("Selecione uma opção de pesquisa.", "AVISO", sa_glo_Componentes.ImagemMsg.Exclamação)
                Exit Sub
            ElseIf cboSelecionar.SelectedIndex = cboSelecionar.FindStringExact("Geral") Then

                ' Loads every point of the contract, in the order the query returns them.
                objPontosColeta = negColeta.fnConsultaExtendida(objContrato.IDCONTRATO)

            ElseIf cboSelecionar.SelectedIndex = cboSelecionar.FindStringExact("Identificador") Then
                ' The search term is trimmed. An empty term shows a notice and leaves the grid as
                ' it was.
                If Not txtPesquisar.Text.Trim = "" Then
                    objPontosColeta = negColeta.fnConsultaExtendidaIDENTIFICADOR(objContrato.IDCONTRATO, txtPesquisar.Text.Trim)
                Else
                    sa_glo_Componentes.MostraMsg.sbMsgOk("Preencha o campo de pesquisa!", "AVISO")

                    Exit Sub
                End If
            ElseIf cboSelecionar.SelectedIndex = 3 Then
                If Not txtPesquisar.Text.Trim = "" Then
                    ' Same pattern as the identifier search, querying by point name.
                    objPontosColeta = negColeta.fnConsultaExtendidaPontoColeta(objContrato.IDCONTRATO, txtPesquisar.Text.Trim)

                Else
                    sa_glo_Componentes.MostraMsg.sbMsgOk("Preencha o campo de pesquisa!", "AVISO")
                    Exit Sub
                End If

            End If
            ' An empty result is still bound, so the grid empties while the notice is shown. If no
            ' branch above ran, the previous list is bound again.
            If objPontosColeta.Count = 0 Then
                sa_glo_Componentes.MostraMsg.sbMsgOk("Não foram encontrados registros.", "AVISO", sa_glo_Componentes.ImagemMsg.Exclamação)

            End If


            ' The grid lets go of objBinding while its source is swapped: under Mono a grid whose
            ' current row lies past the end of the new list fails. Results here are not sorted,
            ' unlike the initial load.
            dgvConsulta.DataSource = Nothing
            objBinding.DataSource = objPontosColeta
            objBinding.ResetBindings(True)
            objBinding.ResetCurrentItem()
            dgvConsulta.DataSource = objBinding
        Catch ex As Exception
            sa_glo_Componentes.MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    Private Sub sbMontagrid()
        Try
            dgvConsulta.Rows.Clear()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Returns to insert mode and clears only the text boxes. The combos, the residue buttons and
    ''' objColetaSelecionada keep their values. txtId stays disabled.
    ''' </summary>
    Private Sub sbLimparCampos()
        Try
            blnRegistroNovo = True
            txtContato.Text = ""
            txtCodigocei.Text = ""
            txtDDD.Text = ""
            txtDDf.Text = ""
            txtDDi.Text = ""
            txtId.Text = ""
            txtPontoColeta.Text = ""
            txtTelefone.Text = ""
            txtBairro.Text = ""
            txtCep.Text = ""
            txtComplemento.Text = ""
            txtCidade.Text = ""
            txtEndereco.Text = ""
            txtNumero.Text = ""
            txtUf.Text = ""
            txtDocumento.Text = ""
            txtColeta.Text = ""

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Inserts a new point from the fields using objColetaUnica. It repeats the required-field
    ''' checks of sbCadContrato and ignores blnRegistroNovo.
    ''' </summary>
    Private Sub sbAdicionarRegistro()
        Dim hdrData As String = DateTime.Now.ToString("yyyyMMdd")
        Dim hdrTime As String = DateTime.Now.ToString("HHmmss")
        Try
            If txtContato.Text.Trim = "" Then
                sa_glo_Componentes.MostraMsg.sbMsgOk("Informe o campo Contato.", "AVISO", sa_glo_Componentes.ImagemMsg.Exclamação)
                Exit Sub
            End If
            If txtPontoColeta.Text.Trim = "" Then
                sa_glo_Componentes.MostraMsg.sbMsgOk("Informe o ponto de coleta.", "AVISO", sa_glo_Componentes.ImagemMsg.Exclamação)
                Exit Sub
            End If

            If txtDDD.Text.Trim = "" OrElse txtTelefone.Text.Trim = "" Then
                sa_glo_Componentes.MostraMsg.sbMsgOk("Informe o telefone.", "AVISO", sa_glo_Componentes.ImagemMsg.Exclamação)
                Exit Sub
            End If
            If txtDDi.Text.Trim = "" OrElse txtDDf.Text.Trim = "" Then
                sa_glo_Componentes.MostraMsg.sbMsgOk("Informe o período da coleta.", "AVISO", sa_glo_Componentes.ImagemMsg.Exclamação)
                Exit Sub
            End If
            cboRegiao.DataSource = objRegiao
            cboDias.DataSource = objDiaColeta

            objColetaUnica.Idcoleta = negColeta.fnHDR()
            If rbHospitalar.Checked Then
                objColetaUnica.Tipo_residuo = 0
            ElseIf rbIndustrial.Checked Then
                objColetaUnica.Tipo_residuo = 1
            Else
                objColetaUnica.Tipo_residuo = 2
            End If
            ' The status comes straight from the index, which matches the codes because of the
            ' item order set in sbCarregarTela.
            objColetaUnica.Status = cboStatus.SelectedIndex
            objColetaUnica.Hratu = hdrTime
            objColetaUnica.Hrinc = hdrTime
            objColetaUnica.Dtatu = hdrData
            objColetaUnica.Dtinc = hdrData
            objColetaUnica.Local_coleta = (objContrato.CODCADFORCLI)
            objColetaUnica.Codcaduni = (objContrato.CODCADUNIFORCLI)
            ' The identifier is computed before persisting, from the points already stored,
            ' exactly as in sbCadContrato.
            objColetaUnica.Ident_contrato = fnGerarIdentificador()
            objColetaUnica.Identificador_num = objColetaUnica.Ident_contrato
            objColetaUnica.Idcontrato = (objContrato.IDCONTRATO)
            txtDDi.Text = txtDDi.Text.PadLeft(2, "0")
            txtDDf.Text = txtDDf.Text.PadLeft(2, "0")
            objColetaUnica.Dia_ini_coleta = (CInt(txtDDi.Text))
            objColetaUnica.Dia_fim_coleta = (CInt(txtDDf.Text))
            objColetaUnica.Cei = (txtCodigocei.Text)
            objColetaUnica.Telefone = (txtTelefone.Text)
            objColetaUnica.Codigo_ddd = (txtDDD.Text)
            objColetaUnica.Contato = txtContato.Text
            objColetaUnica.Ponto_coleta = (txtPontoColeta.Text)
            objColetaUnica.Cidade = txtCidade.Text
            objColetaUnica.Cep = (txtCep.Text)
            objColetaUnica.Endereco = (txtEndereco.Text)
            objColetaUnica.Complemento = txtComplemento.Text
            objColetaUnica.Uf = txtUf.Text
            objColetaUnica.Numero = txtNumero.Text
            objColetaUnica.Bairro = txtBairro.Text
            objColetaUnica.Observacao_compl = txtDocumento.Text
            objColetaUnica.Observacao = txtColeta.Text
            objColetaUnica.Usuario = Configuracao.Config.Usuario
            ' Find returns Nothing when no entry matches SelectedValue, so .Codigo raises. The
            ' Catch below shows the error, and nothing has been persisted at that point.
            objColetaUnica.Dia_coleta = objDiaColeta.Find(Function(c) c.Codigo = cboDias.SelectedValue).Codigo
            objColetaUnica.Regiao = objRegiao.Find(Function(c) c.Codigo = cboRegiao.SelectedValue).Codigo

            negColeta.sbPersistir(objColetaUnica)

            'Ativar calce 
            Dim negsatbcad_cl_rel As sa_ctr_Cadastros.negsatbcad_cl_rel = New sa_ctr_Cadastros.negsatbcad_cl_rel()
            negsatbcad_cl_rel.sbAlterarStatusCalces(objContrato.EMPRESA, objContrato.CODCADFORCLI)

            sbCarregarGrid()
            txtId.Text = objColetaUnica.Ident_contrato
            ' After a successful insert the next one starts from a blank record. After a failure,
            ' the partly filled object is kept and overwritten by the next attempt.
            objColetaUnica = New basContratoColeta
            sa_glo_Componentes.MostraMsg.sbMsgOk("Registro Inserido com Sucesso!", "AVISO")
        Catch ex As Exception
            sa_glo_Componentes.MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try

    End Sub
    Private Sub sbCarregarGrid()
        Try
            ' Always loads every point of the contract, so this undoes any search filter.
            objPontosColeta = negColeta.fnConsultaExtendida(objContrato.IDCONTRATO)
            ' Sorts by identifier as text. "12345001" comes before "12345002", which matches
            ' numeric order while all identifiers have the same length.
            objPontosColeta = objPontosColeta.OrderBy(Function(c) c.Ident_contrato).ToList()


            objBinding.DataSource = objPontosColeta
            ' ResetBindings(True) makes the grid reread both the rows and the schema of the newly
            ' assigned list.
            objBinding.ResetBindings(True)
            dgvConsulta.DataSource = objBinding

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Copies objColetaSelecionada into the fields. The numeric days go in unpadded (5 shows as
    ''' "5"), and the status index is taken directly from Status.
    ''' </summary>
    Private Sub sbCarregarCampos()
        Try
            txtId.Text = objColetaSelecionada.Identificador_num
            txtContato.Text = objColetaSelecionada.Contato
            txtDDD.Text = objColetaSelecionada.Codigo_ddd
            txtDDi.Text = objColetaSelecionada.Dia_ini_coleta
            txtPontoColeta.Text = objColetaSelecionada.Ponto_coleta
            txtTelefone.Text = objColetaSelecionada.Telefone
            txtDDf.Text = objColetaSelecionada.Dia_fim_coleta
            txtCodigocei.Text = objColetaSelecionada.Cei
            txtBairro.Text = objColetaSelecionada.Bairro
            txtCep.Text = objColetaSelecionada.Cep
            txtComplemento.Text = objColetaSelecionada.Complemento
            txtCidade.Text = objColetaSelecionada.Cidade
            txtEndereco.Text = objColetaSelecionada.Endereco
            txtNumero.Text = objColetaSelecionada.Numero
            txtUf.Text = objColetaSelecionada.Uf
            txtDocumento.Text = objColetaSelecionada.Observacao_compl
            txtColeta.Text = objColetaSelecionada.Observacao
            cboStatus.SelectedIndex = objColetaSelecionada.Status

            Dim idx = objDiaColeta.FindIndex(Function(f) f.Codigo = objColetaSelecionada.Dia_coleta)
            ' Selects by position in objDiaColeta. A stored code missing from the list falls back
            ' to the first day, and a later save would write that day.
            cboDias.SelectedIndex = IIf(idx <> -1, idx, 0)
            sbCarregarResiduo()

            idx = objRegiao.FindIndex(Function(f) f.Codigo = objColetaSelecionada.Regiao)
            ' Same fallback for regions. If the point's region code is not in objRegiao, the first
            ' region is shown and would be saved.
            cboRegiao.SelectedIndex = IIf(idx <> -1, idx, 0)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub sbCarregarResiduo()
        Try
            ' Tipo_residuo is compared with "0" and "1". Any other value, including 2, selects the
            ' sanitary option.
            If objColetaSelecionada.Tipo_residuo = "0" Then
                rbHospitalar.Checked = True
            ElseIf objColetaSelecionada.Tipo_residuo = "1" Then
                rbIndustrial.Checked = True
            Else
                rbSanitario.Checked = True
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub sbItemsdaColeta()
        Try
            ' Needs a point picked by double-click. It opens the items dialog modally with the
            ' origin company, the company, the contract and that point.
            If Not IsNothing(objColetaSelecionada) Then
                Using fItemsdaColeta As New frmItemsdaColeta(Configuracao.Config.IN_EmpresaOrigem, intEmpresa, objContrato, objColetaSelecionada)
                    fItemsdaColeta.ShowDialog()
                End Using
            Else
                sa_glo_Componentes.MostraMsg.sbMsgOk("Nenhuma Coleta Selecionada", "AVISO", sa_glo_Componentes.ImagemMsg.Exclamação)

            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub txtPesquisar_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPesquisar.KeyDown
        Try
            Dim key As Keys = e.KeyCode

        Catch ex As Exception
            Exit Try
        End Try
    End Sub
    Private Sub txtPesquisar_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPesquisar.KeyPress
        Try

            ' Asc codes: 8 is Backspace and 48 to 57 are the digits "0" to "9". For index 2, any
            ' other key is swallowed.
            If cboSelecionar.SelectedIndex = 2 Then
                If (Asc(e.KeyChar) <> 8) Then
                    If ((Asc(e.KeyChar) < 48) Or (Asc(e.KeyChar) > 57)) Then
                        e.Handled = True
                    End If
                End If
            ElseIf cboSelecionar.SelectedIndex = 3 Then
                ' For index 3, only Backspace, ASCII letters (65 to 90 and 97 to 122), space (32)
                ' and digits pass.
                If Asc(e.KeyChar) <> 8 Then ' permite backspace.
                    If (Asc(e.KeyChar) >= 97 AndAlso Asc(e.KeyChar) <= 122) OrElse 'Permites letra minúscula.
                    (Asc(e.KeyChar) >= 65 AndAlso Asc(e.KeyChar) <= 90) OrElse 'Permitir letra maiúscula.
                    (Asc(e.KeyChar) = 32) OrElse 'Permitir espaço.
                    (Asc(e.KeyChar) >= 48 AndAlso Asc(e.KeyChar) <= 57) Then 'Permitir números
                        e.Handled = False
                    Else
                        e.Handled = True
                    End If
                End If
            End If

        Catch ex As Exception
            sa_glo_Componentes.MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try

    End Sub

    Private Sub frmCadColeta_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress

    End Sub

    Private Sub txtPesquisar_TextChanged(sender As Object, e As EventArgs) Handles txtPesquisar.TextChanged
        Try
            ' Removes CR LF pairs, so pasting "123" followed by a line break leaves "123".
            ' Assigning Text raises this event again, but the second pass finds nothing to replace
            ' and stops.
            txtPesquisar.Text = txtPesquisar.Text.Replace(Chr(13) + Chr(10), "")
        Catch ex As Exception
            Exit Try
        End Try
    End Sub

End Class
