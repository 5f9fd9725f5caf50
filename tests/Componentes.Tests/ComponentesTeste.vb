Imports System.Windows.Forms
Imports sa_glo_Componentes
Imports sa_glo_FuncoesGlobais
Imports sa_seg_Seguranca
Imports Xunit

Public Class ComponentesTeste

    <Fact>
    Public Sub MensagemOkCancelDevolveARespostaDoUsuario()
        Using objMsg As New Mensagens(DialogResult.Cancel, DialogResult.OK)
            ' Mensagens answers the boxes in order: the first sbMsgOkCancel gets Cancel and the
            ' second gets OK. The error box that follows finds the queue empty, so its default
            ' button closes it.
            Assert.Equal(MsgBoxResult.Cancel, MostraMsg.sbMsgOkCancel("Confirma a exclusão?", "Excluir", ImagemMsg.Alerta, Cor.PretoBranco))
            Assert.Equal(MsgBoxResult.Ok, MostraMsg.sbMsgOkCancel("Confirma a exclusão?", "Excluir", ImagemMsg.Alerta))
            ' The error box shows the exception's Message as its text. That is why "Falha ao
            ' gravar" is the third entry expected in Textos.
            MostraMsg.sbMsgErro(New Exception("Falha ao gravar"), "ADMIN")
            Assert.Equal({"Confirma a exclusão?", "Confirma a exclusão?", "Falha ao gravar"}, objMsg.Textos)
        End Using
    End Sub

    <Fact>
    Public Sub ConversoesEFormatosDoBanco()
        Dim objCultura = Threading.Thread.CurrentThread.CurrentCulture
        ' The conversions are checked under pt-BR, where the comma is the decimal separator and
        ' dates are day/month/year. The Finally puts the thread's original culture back, so later
        ' tests are not affected.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pt-BR")
        Try
            ' Dates go to the database as yyyyMMdd and times as HHmmss, and every other part of
            ' the value is dropped. For example, 13:04:09 becomes "130409".
            Assert.Equal("20240105", Globais.fnConverterData(New Date(2024, 1, 5, 13, 4, 9)))
            Assert.Equal(New Date(2024, 1, 5), Globais.fnConverterData("20240105"))
            Assert.Equal("20240105", Globais.fnConverterData("05/01/2024"))
            Assert.Equal("05/01/2024", Globais.fnFormatarData("20240105"))
            Assert.Equal("130409", Globais.fnConverterHora(New Date(2024, 1, 5, 13, 4, 9)))
            Assert.Equal("13:04:09", Globais.fnFormatarHora("130409"))
            ' fnToDbl turns Nothing into 0. It reads both the invariant "1234.5" and the pt-BR
            ' "1.234,50" as 1234.5.
            Assert.Equal(0.0, Globais.fnToDbl(Nothing))
            Assert.Equal(1234.5, Globais.fnToDbl("1234.5"))
            Assert.Equal(1234.5, Globais.fnToDbl("1.234,50"))
            Assert.Equal("1.234,50", Globais.fnFormataValorMonetario(1234.5, False, False))
            Assert.Equal("R$ 1.234,50", Globais.fnFormataValorMonetario("1234.5", 2, True, False))
            ' The mask depends on the digit count: 11 digits are formatted as a CPF and 14 digits
            ' as a CNPJ.
            Assert.Equal("123.456.789-09", Globais.fnFormataCPFouCNPJ("12345678909"))
            Assert.Equal("12.345.678/0001-95", Globais.fnFormataCPFouCNPJ("12345678000195"))
            Assert.Equal("01310-100", Globais.fnFormataCEP("01310100"))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = objCultura
        End Try
    End Sub

    <Fact>
    Public Sub ChamaDllAchaADllNaPastaDoPrograma()
        Dim strPastaWindows As String = "C:\Pasta\Que\Nao\Existe\Adapta\DLL"
        ' The first call passes a folder that does not exist, yet the class must still be loaded,
        ' so it is expected to come from the program's own folder. The second call passes no
        ' folder at all.
        Assert.Equal("Danfe.negVisualizacao", Globais.fnChamaDll(strPastaWindows, "Danfe.dll", "negVisualizacao").GetType.FullName)
        Assert.Equal("Danfe.negVisualizacao", Globais.fnChamaDll("Danfe", "negVisualizacao", "sbVisualizar").GetType.FullName)
    End Sub

    <Fact>
    Public Sub SegurancaRecusaUsuarioSemPermissao()
        ' The operation is passed as "ALTERAR " with its trailing space. The same permission check
        ' must succeed for ADMIN and fail for SEM_PERMISSAO.
        Assert.True(negSeguranca.fnChecaSeguranca(1, "ADMIN", "CTR_TPCONTRATO", "ALTERAR "))
        Assert.False(negSeguranca.fnChecaSeguranca(1, "SEM_PERMISSAO", "CTR_TPCONTRATO", "ALTERAR "))
    End Sub

End Class
