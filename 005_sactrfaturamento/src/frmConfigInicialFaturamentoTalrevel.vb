' Lets the operator choose the origin and destination movement types used for billing, check them,
' and keep them in the shared Configuracao.Config object. The constructor puts company and user
' into that config before the controls are built. On load, the text boxes are filled from the
' stored values. The right arrow key in either box opens the movement-type capture screen. Saving
' writes back each code that exists and whose Flges is "2". Event handlers show errors through
' MostraMsg.sbMsgErro, and helper methods rethrow errors to the handler that called them.
Imports System.Reflection
Imports BancoDados
Imports sa_glo_Componentes
Imports sa_glo_FuncoesGlobais.Globais
Imports sa_cad_TipoMovimento

Public Class frmConfigInicialFaturamentoTalrevel

    ''' <summary>
    ''' Holds the last pick from the capture screen. It is reset to Nothing before each new capture.
    ''' </summary>
    Dim objTpMovSelecionado As basTipoMovimento 'Objeto retornado pela tela de captura de tipo de movimento


#Region "[ INICIALIZAR ]"
    ''' <summary>
    ''' Lock deactivation, company and user are set on the shared config before InitializeComponent
    ''' runs. Later reads of Configuracao.Config in this form depend on those values.
    ''' </summary>
    Public Sub New(p_intEmpresa As Integer, p_strUsuario As String)

        ' This call is required by the designer.
        Try

            Configuracao.Config.sbForcarDesativarLock()

            Configuracao.Config.Empresa = p_intEmpresa
            Configuracao.Config.Usuario = p_strUsuario

            InitializeComponent()

        Catch ex As Exception
            Throw ex
        End Try


    End Sub

    Private Sub frmConfigInicialFaturamentoTalrevel_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            sbCarregarTela()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try

    End Sub

    ''' <summary>
    ''' Ctrl is tested by comparing Control.ModifierKeys with Keys.Control. Ctrl combined with Shift
    ''' or Alt therefore falls through and does nothing.
    ''' </summary>
    Private Sub frmConfigInicialFaturamentoTalrevel_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Try
            If e.KeyCode = Keys.Escape Then
                'Esc
                sbSair()
            ElseIf e.KeyCode = Keys.S AndAlso Control.ModifierKeys = Keys.Control Then
                'CTRL+S
                sbSair()
            ElseIf e.KeyCode = Keys.A AndAlso Control.ModifierKeys = Keys.Control Then
                'CTRL+A
                sbSalvar()
            End If
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub
#End Region

#Region "[EVENTOS DOS COMPONENTES]"
    ''' <summary>
    ''' Both boxes share this filter. Each typed character is replaced by what fnSoValor returns for
    ''' the sending box. sbSalvar later converts the trimmed text with CInt.
    ''' </summary>
    Private Sub txtTpMovOrigem_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTpMovOrigem.KeyPress, txtTpMovDestino.KeyPress
        Try
            'Função que faz validação de valor
            e.KeyChar = fnSoValor(sender, e.KeyChar, False, False)
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    Private Sub txtTpMovOrigem_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTpMovOrigem.KeyDown
        Try
            ' If the capture screen returns "", the box is cleared and the stored origin is left
            ' unchanged. A non-empty origin goes into config at once, while the destination
            ' reaches config only through sbSalvar.
            If e.KeyValue = Keys.Right Then
                txtTpMovOrigem.Text = fnCapturarTipoMovimento()

                If txtTpMovOrigem.Text <> "" Then
                    'Seta último valor no arquivo de configuração
                    Configuracao.Config.IN_TpMovFaturaOrigem = txtTpMovOrigem.Text

                End If

            End If
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    Private Sub txtTpMovDestino_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTpMovDestino.KeyDown
        Try
            If e.KeyValue = Keys.Right Then
                txtTpMovDestino.Text = fnCapturarTipoMovimento()

            End If
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    Private Sub btnSalvar_Click(sender As Object, e As EventArgs) Handles btnSalvar.Click
        Try
            sbSalvar()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    Private Sub btnSair_Click(sender As Object, e As EventArgs) Handles btnSair.Click
        Try
            sbSair()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Configuracao.Config.Usuario)
        End Try
    End Sub
#End Region


#Region "[FUNÇÕES DA TELA]"
    Private Sub sbCarregarTela()

        Try

            ' Shows the file version of the running assembly, with operator and company, in the
            ' title component.
            Titulo1.sbAlteraMensagem(1, "Versão: " & FileVersionInfo.GetVersionInfo(Assembly.GetExecutingAssembly.Location).FileVersion)
            Titulo1.sbAlteraMensagem(2, "Operador: " & Configuracao.Config.Usuario)
            Titulo1.Empresa = Configuracao.Config.Empresa

            txtTpMovOrigem.Text = Configuracao.Config.IN_TpMovFaturaOrigem
            txtTpMovDestino.Text = Configuracao.Config.IN_TpMovFaturaDestino

        Catch ex As Exception
            Throw ex

        End Try

    End Sub


    Private Function fnCapturarTipoMovimento() As String
        Try
            ' If the capture call throws, the field stays Nothing rather than keeping an older
            ' pick.
            objTpMovSelecionado = Nothing
            objTpMovSelecionado = negTipoMovimento.fnAbreTelaCaptura(Configuracao.Config.Empresa, Configuracao.Config.Usuario, False, True)

            ' Returns the chosen code as text, or "" when nothing was picked.
            Return If(objTpMovSelecionado IsNot Nothing, objTpMovSelecionado.Codigo.ToString(), "")

        Catch ex As Exception
            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Destination and origin are checked independently. Each is written to config only when the
    ''' code exists and its trimmed Flges equals "2", which the messages treat as an outgoing type.
    ''' An empty box is skipped and its stored value stays as it was. Non-numeric text makes CInt
    ''' throw, and the calling handler shows that error. Example: destination "15" with Flges "2"
    ''' and an empty origin stores 15 as the destination but shows no success message.
    ''' </summary>
    Private Sub sbSalvar()
        Try
            Dim objNegTipoMovimento As New negTipoMovimento(Configuracao.Config.Empresa, Configuracao.Config.Usuario)
            Dim objBasTipoMovimento As New basTipoMovimentoExtendido()
            Dim blnSalvouDestino As Boolean
            Dim blnSalvouOrigem As Boolean

            'Validar tipo de movimento destino
            If txtTpMovDestino.Text.Trim() <> "" Then
                'Validar se tipo de movimento é de saída
                objBasTipoMovimento = objNegTipoMovimento.fnConsultaTipoMovimentoExtendido(Configuracao.Config.Empresa, CInt(txtTpMovDestino.Text.Trim()))
                If objBasTipoMovimento IsNot Nothing Then
                    If (objBasTipoMovimento.Flges.Trim() <> "2") Then
                        MostraMsg.sbMsgOk("Tipo de movimento escolhido no destino, não é do tipo saída.", "ALERTA", ImagemMsg.CRITICAL)
                    Else
                        Configuracao.Config.IN_TpMovFaturaDestino = txtTpMovDestino.Text.Trim()
                        blnSalvouDestino = True
                    End If
                Else
                    MostraMsg.sbMsgOk("O tipo de movimento informado de destino é inexistente.", "ALERTA", ImagemMsg.CRITICAL)
                End If
            End If

            If txtTpMovOrigem.Text.Trim() <> "" Then
                'Validar se tipo de movimento é de saída
                objBasTipoMovimento = objNegTipoMovimento.fnConsultaTipoMovimentoExtendido(Configuracao.Config.Empresa, CInt(txtTpMovOrigem.Text.Trim()))
                If objBasTipoMovimento IsNot Nothing Then
                    If (objBasTipoMovimento.Flges.Trim() <> "2") Then
                        MostraMsg.sbMsgOk("Tipo de movimento escolhido na origem, não é do tipo saída.", "ALERTA", ImagemMsg.CRITICAL)
                    Else
                        Configuracao.Config.IN_TpMovFaturaOrigem = txtTpMovOrigem.Text.Trim()
                        blnSalvouOrigem = True
                    End If
                Else
                    MostraMsg.sbMsgOk("O tipo de movimento de origem informado é inexistente.", "ALERTA", ImagemMsg.CRITICAL)
                End If
            End If

            ' The success message needs both flags. If only one side is saved, that value is still
            ' kept in config, but the operator sees no confirmation.
            If blnSalvouOrigem Then
                If blnSalvouDestino Then
                    MostraMsg.sbMsgOk("Configurações salvas com sucesso!", "")
                End If
            End If

        Catch ex As Exception
            Throw ex

        End Try

    End Sub

    ''' <summary>
    ''' Closing is the only step. Its errors go to the calling handler.
    ''' </summary>
    Private Sub sbSair()
        Try
            Close()

        Catch ex As Exception
            Throw ex

        End Try

    End Sub

#End Region

End Class
