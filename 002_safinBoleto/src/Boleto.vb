' Reads an XML request listing titles and their companies, and looks up each title's boleto
' through negFinBoleto. It then asks the user for a folder and either prints all the boletos as
' one merged report or writes one PDF per boleto. The function returns "00" on success, also when
' the dialog is cancelled or nothing is found, and "99/" plus the message on any exception.
Imports System.Windows.Forms
Imports quasaRel

Public Class Boleto

    Private objNegocio As negFinBoleto

    Public Function fnImprimirBoletoCorporate(
        ByVal p_strEntrada As String
        ) As String

        Dim strSaida As String = "00"
        Dim fileDialog As New OpenFileDialog
        Try
            objNegocio = New negFinBoleto(1, "")
            Dim bolGeraVisual As Boolean = False

            Dim boletos As New List(Of basBoletoSimples)
            Dim boleto As New basBoletoSimples


            ' With name and existence checks off and a placeholder name, the dialog serves as a
            ' folder picker; only the chosen directory is used.
            fileDialog.ValidateNames = False
            fileDialog.CheckFileExists = False
            fileDialog.CheckPathExists = True
            fileDialog.FileName = "Selecione o Caminho"

            Dim p As XDocument = XDocument.Parse(p_strEntrada)
            Dim lstIDTitulo = New List(Of String)
            Dim lstEmpresa = New List(Of String)

            Dim objRelatorio As New negRelatorioBoletoSimples
            ' Both lists follow REG order, so one index refers to the same REG in each.
            lstIDTitulo.AddRange((From reg In p.Elements("ENTRADA").Elements("DADOS").Elements("REG").ToList Select (reg.Elements("idtitulo").Value)).ToList)
            lstEmpresa.AddRange((From reg In p.Elements("ENTRADA").Elements("DADOS").Elements("REG").ToList Select (reg.Elements("empresa").Value)).ToList)

            Dim visuBoletoCorporativo = (From reg In p.Elements("ENTRADA").Elements("DADOS").Elements("REG").ToList Select (reg.Elements("visu").Value)).ToList

            ' The first REG's visu flag alone sets the mode for the batch; with no REG, First
            ' throws and the result is "99/".
            If visuBoletoCorporativo.First.Trim.ToUpper = "VIS" Then
                bolGeraVisual = True
            End If

            For Each strIDTitulo In lstIDTitulo
                ' FindIndex takes the first match, so a repeated title always uses its first
                ' company; a non-numeric company makes CInt throw.
                Dim strEmpresa = lstEmpresa(lstIDTitulo.FindIndex(Function(s) s.Trim = strIDTitulo.Trim))
                boletos.Add(objNegocio.fnConsultaDuplicatasCorporate(CInt(strEmpresa), strIDTitulo))
            Next

            '------------------------------------------------------[NOVO]------------------------------------------------------
            If boletos.Count > 0 Then
                If (fileDialog.ShowDialog = DialogResult.OK) Then
                    Dim strFilePath As String = System.IO.Path.GetDirectoryName(fileDialog.FileName)
                    strFilePath += "\"
                    Dim contBoletos As Integer = 1

                    If bolGeraVisual Then
                        boleto.Cabecalho = boletos.First.Cabecalho.Clone
                        For Each bol In boletos
                            If bol.Dados.Count > 0 Then
                                boleto.Dados.AddRange(bol.Dados)
                                contBoletos += 1
                            End If
                        Next
                        objRelatorio.sbImprimir(boleto, False)
                    Else
                        For Each bol In boletos
                            If bol.Dados.Count > 0 Then
                                ' For example, payer "A.B-C" and number "12/3.4" give
                                ' BOLETO_ABC_12_34.pdf.
                                objRelatorio.sbGerarPDF(bol, strFilePath + "BOLETO_" + bol.Dados.First.PagadorSacador.Trim.Replace(".", "").Replace("-", "").Replace("/", "").Replace("\", "") + "_" + bol.Dados.First.NumeroDocumentoRecibo.Replace("/", "_").Replace("\", "_").Replace(".", "") + ".pdf")
                            End If
                        Next
                    End If

                End If
            End If
            fnImprimirBoletoCorporate = strSaida
            '------------------------------------------------------[NOVO]------------------------------------------------------

        Catch ex As Exception
            fnImprimirBoletoCorporate = "99/" + ex.Message
        Finally
            fileDialog.Dispose()
        End Try

    End Function

End Class
