''' <summary>
''' Faz a parte de um host da biblioteca de relatórios (009): lê um arquivo XML e chama o ImpressaoServer.
'''   exemplo pdf RELATORIO entrada.xml saida.pdf     -> ImpressaoServer.fnGerarPDF
'''   exemplo imprimir RELATORIO entrada.xml SIM|NAO  -> ImpressaoServer.fnImprimir (SIM: visualizar)
'''   exemplo envelope envelope.xml                   -> ImpressaoServer.fnChamaImpressao (ENTRADA/CHAVES/REG)
'''   exemplo boleto boletos.xml                      -> sa_fin_Boleto.Boleto.fnImprimirBoletoCorporate (002; pede a pasta dos PDFs)
''' e escreve a resposta do servidor.
''' </summary>
Module Program
    <STAThread>
    Function Main(ByVal args As String()) As Integer
        If args.Length < 2 Then
            Console.WriteLine("uso: exemplo pdf|imprimir RELATORIO entrada.xml saida.pdf|SIM|NAO  ou  exemplo envelope envelope.xml  ou  exemplo boleto boletos.xml")
            Return 2
        End If
        Dim objServidor As New quasaRel.ImpressaoServer
        Dim strResposta As String
        Select Case args(0).ToLower
            Case "boleto" : strResposta = New sa_fin_Boleto.Boleto().fnImprimirBoletoCorporate(IO.File.ReadAllText(args(1)))
            Case "envelope" : strResposta = objServidor.fnChamaImpressao(IO.File.ReadAllText(args(1)))
            Case "imprimir" : strResposta = objServidor.fnImprimir(args(1), IO.File.ReadAllText(args(2)), If(args.Length > 3, args(3), "NAO"))
            Case Else : strResposta = objServidor.fnGerarPDF(args(1), IO.File.ReadAllText(args(2)), IO.Path.GetFullPath(args(3)))
        End Select
        Console.WriteLine(strResposta)
        Return If(strResposta.Contains("<SITUACAO>00</SITUACAO>") OrElse strResposta = "00", 0, 1)
    End Function
End Module
