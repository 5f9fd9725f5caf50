' Form for editing a company's e-mail subject, body and signature. The constructor loads the
' configuration records for Configuracao.Config.Empresa into listaMensagem, Load copies the first
' record into the fields, and sbSalvarMensagem writes the fields back into that record, or into a
' new one, before handing it to negSATBCFG_EMAIL.sbPersistir.
Imports System.Reflection
Public Class frmMenssagemEmail
    ''' <summary>
    ''' Only the First element is ever shown or saved; an empty list means no record exists yet, and
    ''' saving then creates one.
    ''' </summary>
    Private listaMensagem As List(Of basSATBCFG_EMAIL)
    Private negMensagemEmail As negSATBCFG_EMAIL
    ''' <summary>
    ''' The query uses the configured company, not p_Empresa, but the loaded record's Empresa is
    ''' then overwritten with p_Empresa through CInt (a non-numeric string throws), so a later save
    ''' stores p_Empresa, e.g. "3" becomes 3, with Tipo 0.
    ''' </summary>
    Sub New(p_Empresa As String)
        InitializeComponent()
        negMensagemEmail = New negSATBCFG_EMAIL
        listaMensagem = New List(Of basSATBCFG_EMAIL)
        listaMensagem = negMensagemEmail.fnConsultaEmpresa(Configuracao.Config.Empresa)
        If listaMensagem.Count <> 0 Then
            listaMensagem.First.Empresa = CInt(p_Empresa)
            listaMensagem.First.Tipo = 0
        Else
            listaMensagem = New List(Of basSATBCFG_EMAIL)
        End If
    End Sub

    Private Sub btnSair_Click(sender As Object, e As EventArgs) Handles btnSair.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmMenssagemEmail_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try

            Select Case e.KeyCode
                Case Keys.Escape
                    Me.Close()
            End Select

            ' Ctrl+S saves; any error from the save is caught below and shown with sbMsgErro.
            If e.Modifiers = Keys.Control Then
                Select Case e.KeyCode
                    Case Keys.S
                        Call sbSalvarMensagem()
                End Select
            ElseIf e.Modifiers = Keys.Alt Then
                Select Case e.KeyCode
                End Select
            End If
        Catch ex As Exception
            sa_glo_Componentes.MostraMsg.sbMsgErro("Erro!", ex, Configuracao.Config.Usuario)
        End Try
    End Sub

    Private Sub frmMenssagemEmail_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Titulo1.sbAlteraMensagem(1, "Versão: " & FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location).FileVersion)
            Titulo1.sbAlteraMensagem(2, "Operador: " & Configuracao.Config.Usuario)
            Titulo1.Empresa = Configuracao.Config.Empresa

            ' When the constructor found nothing, the query runs once more before the fields are
            ' filled.
            If listaMensagem.Count = 0 Then listaMensagem = negMensagemEmail.fnConsultaEmpresa(Configuracao.Config.Empresa)

            If listaMensagem.Count <> 0 Then
                txtAssinatura.Text = listaMensagem.First.Assinatura
                txtAssunto.Text = listaMensagem.First.Assunto
                rtbMensagem.Text = listaMensagem.First.CorpoEmail
            End If
        Catch ex As Exception
            sa_glo_Componentes.MostraMsg.sbMsgErro("Erro ao carregar mensagens!", ex, Configuracao.Config.Usuario)
        End Try
    End Sub
    ''' <summary>
    ''' Handles only the subject and body boxes; setting KeyChar to Nothing discards a typed single
    ''' quote.
    ''' </summary>
    Private Sub txtAssinatura_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAssunto.KeyPress, rtbMensagem.KeyPress
        If e.KeyChar = "'" Then
            e.KeyChar = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Public and rethrowing, so each caller reports errors itself. Nothing is saved unless all
    ''' three fields are non-empty.
    ''' </summary>
    Public Sub sbSalvarMensagem()
        Try
            If txtAssunto.Text <> "" AndAlso rtbMensagem.Text <> "" AndAlso txtAssinatura.Text <> "" Then
                ' An existing record is updated in place; otherwise a new one takes the configured
                ' company.
                If listaMensagem.Count <> 0 Then
                    listaMensagem.First.Assunto = txtAssunto.Text
                    listaMensagem.First.CorpoEmail = rtbMensagem.Text
                    listaMensagem.First.Assinatura = txtAssinatura.Text
                Else
                    Dim mensagem As New basSATBCFG_EMAIL

                    mensagem.Assunto = txtAssunto.Text
                    mensagem.CorpoEmail = rtbMensagem.Text
                    mensagem.Assinatura = txtAssinatura.Text
                    mensagem.Empresa = Configuracao.Config.Empresa
                    ' For an Integer, Nothing equals 0, so a fresh record, still at 0, gets its id
                    ' from fnConsultaProxId.
                    If mensagem.Idconfig = Nothing Then
                        mensagem.Idconfig = CInt(negMensagemEmail.fnConsultaProxId)
                    End If
                    listaMensagem.Add(mensagem)
                End If
                ' Only the first record is passed on, whether it was just edited or just added.
                negMensagemEmail.sbPersistir(listaMensagem.First)
                sa_glo_Componentes.MostraMsg.sbMsgOk("Mensagem salva com sucesso!", "Mensagem do E-mail", sa_glo_Componentes.ImagemMsg.Salvar)
            Else
                sa_glo_Componentes.MostraMsg.sbMsgOk("Preencher todos os campos!", "Mensagem do E-mail", sa_glo_Componentes.ImagemMsg.Atencao)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub btnSalvar_Click(sender As Object, e As EventArgs) Handles btnSalvar.Click
        Try
            Call sbSalvarMensagem()
        Catch ex As Exception
            sa_glo_Componentes.MostraMsg.sbMsgErro("Erro ao salvar mensagem!", ex, Configuracao.Config.Usuario)
        End Try
    End Sub
End Class
