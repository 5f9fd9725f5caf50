Imports System.Windows.Forms
Imports Configuracao

''' <summary>The main menu: one entry per screen, grouped by part.</summary>
Public Class frmMenu
    Inherits Form

    ''' <summary>Every entry: menu, caption and the call that opens the screen.</summary>
    Public Shared ReadOnly Property Entradas As List(Of Tuple(Of String, String, Action))
        Get
            ' Company and user are read when the property is read and are captured by the lambdas,
            ' so a built list keeps those values. Only the contract query entry reads a setting,
            ' IN_EmpresaOrigem, at the moment it runs.
            Dim intEmpresa As Integer = Config.Empresa
            Dim strUsuario As String = Config.Usuario
            ' Each tuple is menu group, caption and action; the list order sets both the order of
            ' the groups and the order of the items inside each group.
            Return New List(Of Tuple(Of String, String, Action)) From {
                New Tuple(Of String, String, Action)("Cadastros", "Grupo de contratos", Sub() Call New sa_ctr_Cadastros.negGRUPOCONTRATO(intEmpresa, strUsuario).sbChamarTelaGrpEmpresa(intEmpresa, strUsuario)),
                New Tuple(Of String, String, Action)("Cadastros", "Tipo de contrato", Sub() sbAbrir(New sa_ctr_Cadastros.frmCadastroTipoContrato())),
                New Tuple(Of String, String, Action)("Cadastros", "Turnos de pesagem", Sub() sbAbrir(New sa_ctr_Cadastros.frmTurnosPesagem(intEmpresa, strUsuario))),
                New Tuple(Of String, String, Action)("Cadastros", "Regiões", Sub() sbAbrir(New sa_ctr_Cadastros.frmcadastroRegiao(intEmpresa, strUsuario))),
                New Tuple(Of String, String, Action)("Cadastros", "Recipientes", Sub() sbAbrir(New sa_ctr_Cadastros.frmCadRecipiente(intEmpresa, strUsuario))),
                New Tuple(Of String, String, Action)("Cadastros", "Dias de coleta", Sub() Call New sa_ctr_Cadastros.negDIACOLETA(intEmpresa, strUsuario).sbChamarTelaDiaColeta(intEmpresa, strUsuario)),
                New Tuple(Of String, String, Action)("Cadastros", "Captura de recipiente", Sub() Call New sa_ctr_Cadastros.negCadastroRecipiente(intEmpresa, strUsuario).sbCapturarRecipiente()),
                New Tuple(Of String, String, Action)("Contratos", "Consulta de contratos", Sub() adatbCtr_Geral.Camadas.Negocio.NegChamar.sbChamaTelaConsulta(Config.IN_EmpresaOrigem, intEmpresa)),
                New Tuple(Of String, String, Action)("Contratos", "Manutenção de contratos", Sub() Call New adatbCtr_Geral.Camadas.Negocio.NegAdatbCtr_Geral(intEmpresa, strUsuario).sbChamaTelaManutencao(intEmpresa, strUsuario)),
                New Tuple(Of String, String, Action)("Faturamento", "Configuração inicial", Sub() Call New sa_ctr_faturamento.negFaturamentoTalrevel(intEmpresa, strUsuario).sbChamarConfiguracaoInicial(intEmpresa, strUsuario)),
                New Tuple(Of String, String, Action)("Faturamento", "Faturamento - CTR (Talrevel)", Sub() Call New sa_ctr_faturamento.negFaturamentoTalrevel(intEmpresa, strUsuario).sbChamarTelaFaturamento(intEmpresa, strUsuario)),
                New Tuple(Of String, String, Action)("Logística", "Envio de notas e boletos por e-mail", Sub() Call New sa_log_EmailNota.negEmailNota(intEmpresa, strUsuario).sbChamarTelaEmailNota(intEmpresa, strUsuario))
            }
        End Get
    End Property

    ''' <summary>Opens a screen modally and disposes it once it closes.</summary>
    Private Shared Sub sbAbrir(p_frmTela As Form)
        ' Using disposes the screen after ShowDialog returns, including when it throws.
        Using p_frmTela
            p_frmTela.ShowDialog()
        End Using
    End Sub

    Public Sub New()
        ' The title shows the company and operator as read from Config when the form is built.
        Text = "ERP - Empresa " & Config.Empresa & " - Operador: " & Config.Usuario
        Size = New Drawing.Size(640, 400)
        Dim objMenu As New MenuStrip
        ' Entradas builds a new list on every read; the constructor reads it once.
        For Each objEntrada In Entradas
            ' Each handler uses this copy of its own entry.
            Dim objEntradaAtual = objEntrada
            ' Groups are matched by exact caption: "Cadastros" is created by its first entry, and
            ' the next six entries are added under it.
            Dim objGrupo As ToolStripMenuItem = objMenu.Items.OfType(Of ToolStripMenuItem).FirstOrDefault(Function(m) m.Text = objEntradaAtual.Item1)
            If objGrupo Is Nothing Then
                objGrupo = New ToolStripMenuItem(objEntradaAtual.Item1)
                objMenu.Items.Add(objGrupo)
            End If
            ' Passing the entry's Action selects the instance sbAbrir overload, which catches
            ' errors, rather than the shared one that takes a Form.
            objGrupo.DropDownItems.Add(objEntradaAtual.Item2, Nothing, Sub() sbAbrir(objEntradaAtual.Item3))
        Next
        ' It is added after the loop, so "Sair" is always the last top-level item.
        objMenu.Items.Add(New ToolStripMenuItem("Sair", Nothing, Sub() Close()))
        Controls.Add(objMenu)
        MainMenuStrip = objMenu
    End Sub

    ''' <summary>
    ''' Any exception from opening a screen is shown in an error box with its message, and the menu
    ''' stays open for the next choice.
    ''' </summary>
    Private Sub sbAbrir(ByVal p_objAbrir As Action)
        Try
            p_objAbrir()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
