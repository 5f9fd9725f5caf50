' Lets the operator type an alternative address for a collection point handed in by the caller,
' save it or clear the inputs. Saving copies the seven text boxes onto that collection point,
' persists it through the contract-collection business object, then changes a status tied to its
' collection location. Private routines rethrow their errors, and each button handler catches them
' and shows them to the operator.
Imports sa_ctr_Contrato
Imports sa_glo_Componentes
Imports sa_glo_FuncoesGlobais
Imports sa_seg_Seguranca
Imports sa_ctr_Cadastros
Imports Configuracao

Public Class frmOutroEndereco

    ''' <summary>
    ''' Built in the constructor with the company and user passed in; it performs the save.
    ''' </summary>
    Private objnegEndereco As negContratoColeta
    Private objListaEndereco As List(Of basContratoColeta)
    ''' <summary>
    ''' Set once in the constructor; each save writes the address fields onto this object.
    ''' </summary>
    Private objColeta As basContratoColeta

    ''' <summary>
    ''' Errors here are shown, not raised, so the caller still gets the form. The address is saved
    ''' on p_objColeta, the collection point the caller picked.
    ''' </summary>
    Public Sub New(ByVal empresa As Integer, ByVal usuario As String, ByVal p_objColeta As basContratoColeta)
        Try
            InitializeComponent()
            objColeta = p_objColeta

            objnegEndereco = New negContratoColeta(empresa, usuario)

            Titulo1.sbAlteraMensagem(1, "Versão: " & FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetExecutingAssembly.Location).FileVersion)
            Titulo1.sbAlteraMensagem(2, "Operador: " & Config.Usuario)

            Titulo1.Empresa = Config.Empresa

        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Config.Usuario)
        End Try
    End Sub

    Private Sub btnSair_Click(sender As Object, e As EventArgs) Handles btnSair.Click
        Try
            Me.Close()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Config.Usuario)
        End Try
    End Sub

    Private Sub btnSalvar_Click(sender As Object, e As EventArgs) Handles btnSalvar.Click
        Try
            sbCadastrarEndereco()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Config.Usuario)
        End Try
    End Sub

    Private Sub btnLimpar_Click(sender As Object, e As EventArgs) Handles btnLimpar.Click
        Try
            sbLimparCampos()
        Catch ex As Exception
            MostraMsg.sbMsgErro(ex, Config.Usuario)
        End Try
    End Sub


    Private Sub sbCadastrarEndereco()
        Try
            Dim objEndereco As basContratoColeta = objColeta

            ' Passes when at least one trimmed field is non-blank, and the values are stored
            ' untrimmed, so filling only Cep saves the other six as typed (empty).
            If txtBairro.Text.Trim <> "" Or txtCep.Text.Trim <> "" Or txtCidade.Text.Trim <> "" Or txtComplemento.Text.Trim <> "" _
                Or txtEndereco.Text.Trim <> "" Or txtNumero.Text.Trim <> "" Or txtUf.Text.Trim <> "" Then

                objEndereco.Bairro = txtBairro.Text
                objEndereco.Cep = txtCep.Text
                objEndereco.Uf = txtUf.Text
                objEndereco.Cidade = txtCidade.Text
                objEndereco.Complemento = txtComplemento.Text
                objEndereco.Numero = txtNumero.Text
                objEndereco.Endereco = txtEndereco.Text

                ' The save comes first, then the status change keyed by this object's
                ' Local_coleta.
                objnegEndereco.sbPersistir(objEndereco)

                Dim objCl = New negsatbcad_cl_rel

                objCl.sbAlterarStatusCalces(Config.Empresa, objEndereco.Local_coleta)

                MostraMsg.sbMsgOk("Registro salvo!", "AVISO")
            Else
                ' Reached only when all seven fields are blank after trimming.
                MostraMsg.sbMsgOk("Preencha todos os campos!", "AVISO")
            End If
        Catch ex As Exception
            ' Rethrown so the Save click handler shows the error.
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Clears only the text boxes; values already saved on the collection point stay.
    ''' </summary>
    Private Sub sbLimparCampos()
        Try
            txtBairro.Text = ""
            txtCep.Text = ""
            txtComplemento.Text = ""
            txtCidade.Text = ""
            txtEndereco.Text = ""
            txtNumero.Text = ""
            txtUf.Text = ""
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


End Class
