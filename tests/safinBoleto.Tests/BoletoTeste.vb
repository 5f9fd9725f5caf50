Imports System.IO
Imports Xunit

''' <summary>
''' Boleto.fnImprimirBoletoCorporate as a host calls it, on the titles of database/dados.sql (002 section: 9201 and 9202
''' of company 1). The folder dialog is answered as a user would: the path typed into its file name box, then Open.
''' </summary>
Public Class BoletoTeste
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own uniquely named temp folder, because xUnit builds a new instance of
    ''' this class per test; the file counts asserted below then see only what that test wrote, and
    ''' Dispose removes the folder.
    ''' </summary>
    Private ReadOnly strPasta As String = Path.Combine(Path.GetTempPath(), "boletos-" & Guid.NewGuid.ToString("N"))

    ''' <summary>
    ''' The folder must exist before a test runs, since the dialog is pointed at it and
    ''' Directory.GetFiles is called on it even when nothing was written.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(strPasta)
    End Sub

    ''' <summary>
    ''' Builds the XML input, with one REG element per title id, each carrying company 1 and the
    ''' same visu mode; for example ("PDF", "9201") gives ENTRADA/DADOS/REG with idtitulo 9201,
    ''' empresa 1 and visu PDF, and no titles would give an empty DADOS.
    ''' </summary>
    Private Shared Function fnEntrada(ByVal p_strVisu As String, ByVal ParamArray p_arrTitulos() As String) As String
        Return <ENTRADA><DADOS><%= From t In p_arrTitulos Select <REG><idtitulo><%= t %></idtitulo><empresa>1</empresa><visu><%= p_strVisu %></visu></REG> %></DADOS></ENTRADA>.ToString
    End Function

    ''' <summary>Calls Boleto; when its folder dialog opens, types p_strCaminho and presses Open (Nothing: Cancel).</summary>
    Private Shared Function fnImprimir(ByVal p_strEntrada As String, ByVal p_strCaminho As String) As String
        ' The call on the Boleto object blocks while its folder dialog is modal, so a WinForms
        ' timer answers it: its Tick runs on the same thread, inside the dialog's message loop,
        ' every 200 ms, and the Using stops it once the call returns.
        Using objTimer As New Timer With {.Interval = 200}
            AddHandler objTimer.Tick, Sub()
                                          ' Any visible form with an AcceptButton is taken as the
                                          ' dialog; ToList copies the open forms first, because
                                          ' pressing a button can close the form while the loop is
                                          ' still enumerating.
                                          For Each frm In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible AndAlso f.AcceptButton IsNot Nothing).ToList
                                              If p_strCaminho Is Nothing Then frm.CancelButton.PerformClick() : Continue For
                                              ' Searches the dialog's controls at every depth for
                                              ' the ComboBox whose text is "Selecione o Caminho"
                                              ' and puts the path in its place; First throws if no
                                              ' such box exists.
                                              fnControles(frm).OfType(Of ComboBox).First(Function(c) c.Text = "Selecione o Caminho").Text = p_strCaminho
                                              frm.AcceptButton.PerformClick()
                                          Next
                                      End Sub
            objTimer.Start()
            Return New sa_fin_Boleto.Boleto().fnImprimirBoletoCorporate(p_strEntrada)
        End Using
    End Function

    Private Shared Function fnControles(ByVal p_objPai As Control) As IEnumerable(Of Control)
        ' Depth-first flattening that yields each control followed by all of its descendants, so a
        ' ComboBox nested inside a panel is still reached; a control with no children yields only
        ' itself.
        Return p_objPai.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(fnControles(c)))
    End Function

    Private Shared Function fnTextoPdf(ByVal p_strPdf As String) As String
        ' Runs pdftotext with "-" as the output, which sends the text to stdout, in UTF-8 and
        ' layout mode so that accented text and the slip's columns keep their shape.
        Using objProcesso = Process.Start(New ProcessStartInfo("pdftotext", "-enc UTF-8 -layout """ & p_strPdf & """ -") With {
                                              .UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = Text.Encoding.UTF8})
            ' Stdout is read to the end before WaitForExit, so the child process never stalls on a
            ' full pipe.
            Dim strTexto = objProcesso.StandardOutput.ReadToEnd
            objProcesso.WaitForExit()
            Return strTexto
        End Using
    End Function

    <Fact>
    Public Sub DoisTitulos_UmPdfPorTituloNaPastaEscolhida()
        ' The typed path is one level below strPasta, yet the asserts below find the PDFs directly
        ' in strPasta, so the code under test writes into the folder that contains the typed name.
        Dim strRetorno = fnImprimir(fnEntrada("PDF", "9201", "9202"), Path.Combine(strPasta, "Selecione o Caminho"))

        Assert.Equal("00", strRetorno)
        ' One PDF per title, named from the client name, a double space, the CNPJ digits, and two
        ' numbers joined by an underscore; sorting makes the comparison independent of the order
        ' GetFiles returns.
        Assert.Equal({"BOLETO_Cliente Alfa Industria Ltda  11222333000181_5201_1.pdf", "BOLETO_Cliente Beta Comercio SA  44555666000177_5202_2.pdf"},
                     Directory.GetFiles(strPasta).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))
        Dim strAlfa = fnTextoPdf(Directory.GetFiles(strPasta, "*Alfa*").Single)
        ' Checks substrings of the extracted text: the client with its formatted CNPJ, the amount
        ' in pt-BR format, the due date, the digitable line and the bank code with its check
        ' digit.
        For Each strEsperado In {"Cliente Alfa Industria Ltda - 11.222.333/0001-81", "1.234,56", "31/05/2024", "34191.09008 00005.201012 30456.789009 1 97450000123456", "341-7"}
            Assert.Contains(strEsperado, strAlfa)
        Next
        Dim strBeta = fnTextoPdf(Directory.GetFiles(strPasta, "*Beta*").Single)
        For Each strEsperado In {"Cliente Beta Comercio S.A. - 44.555.666/0001-77", "987,65", "15/06/2024", "00190.00009 01234.567000 01700.005202 1 97900000098765", "001-9"}
            Assert.Contains(strEsperado, strBeta)
        Next
    End Sub

    <Fact>
    Public Sub Vis_OsDoisVaoJuntosParaAImpressora()
        Dim strRetorno = fnImprimir(fnEntrada("VIS", "9201", "9202"), Path.Combine(strPasta, "Selecione o Caminho"))

        ' No printer is installed here: the print call is as far as it goes, and no PDF is written.
        Assert.Equal("99/" & New Drawing.Printing.InvalidPrinterException(New Drawing.Printing.PrinterSettings).Message, strRetorno)
        Assert.Empty(Directory.GetFiles(strPasta))
    End Sub

    <Fact>
    Public Sub DialogoCancelado_NadaEGerado()
        ' Cancelling the dialog still returns "00", the success code, and writes nothing.
        Assert.Equal("00", fnImprimir(fnEntrada("PDF", "9201"), Nothing))
        Assert.Empty(Directory.GetFiles(strPasta))
    End Sub

    <Fact>
    Public Sub TituloInexistente_Retorna99EAMensagem()
        ' A title that does not exist comes back as "99/" followed by the message, the same shape
        ' as the printer failure above.
        Assert.Equal("99/Não foi encontrado dados", fnImprimir(fnEntrada("PDF", "9299"), strPasta))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' A recursive delete, because the folder still holds the PDFs when a test has written
        ' some.
        Directory.Delete(strPasta, True)
    End Sub
End Class
