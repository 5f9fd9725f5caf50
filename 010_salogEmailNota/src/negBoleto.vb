' Fetches a boleto for a title and company, then adjusts its first data record for display. The
' bank code chooses the header's bank, the payment-place text and a suffixed bank code, and
' formatalinhaDigitavel pads and groups the typeable line. The raw data comes from the repository
' that facBoleto builds. Only the first entry of Dados is changed.
Imports quasaRel

Public Class negBoleto

    Public Function fnConsultaDuplicatasCorporate(ByVal p_intEmpresa As Integer,
                                             ByVal p_strIdTitulo As String) As basBoletoSimples

        Try
            Dim objRepositorio As repBoleto = facBoleto.fnConstruir()
            Dim objBoleto As New basBoletoSimples
            ' The repository takes the title id first and the company second, which is the reverse
            ' of this method's parameter order.
            objBoleto = objRepositorio.fnGererBoleto(p_strIdTitulo, p_intEmpresa)

            'tratamento campos banco e tolerancia 
            If objBoleto.Dados.Count > 0 Then
                ' Each test is a substring match on the trimmed code, and the first branch that
                ' matches wins, so the order of these tests matters. A code that matches no branch
                ' keeps its header bank, payment place and code unchanged, but its line is still
                ' formatted. Example: "033 " trims to "033", fails the "104" test, matches
                ' Santander and becomes "033-7".
                If objBoleto.Dados.First.CodigoBanco.Trim.Contains("104") Then
                    objBoleto.Cabecalho.Banco = basCabecalhoBoletoSimples.enm_Bancos.Caixa
                    objBoleto.Dados.First.LocalPagamento = "PAGAR PREFERENCIALMENTE NA CAIXA ECONOMICA FEDERAL OU LOTERICAS"

                    objBoleto.Dados.First.CodigoBanco = objBoleto.Dados.First.CodigoBanco.Trim & "-0"
                    ' CodigoBanco2 is copied after the suffix is added, so both fields show the
                    ' same suffixed text; every branch below repeats this step.
                    objBoleto.Dados.First.CodigoBanco2 = objBoleto.Dados.First.CodigoBanco

                ElseIf objBoleto.Dados.First.CodigoBanco.Trim.Contains("033") Then
                    objBoleto.Cabecalho.Banco = basCabecalhoBoletoSimples.enm_Bancos.Santander
                    objBoleto.Dados.First.LocalPagamento = "PAGAR PREFERENCIALMENTE NO BANCO SANTANDER"

                    objBoleto.Dados.First.CodigoBanco = objBoleto.Dados.First.CodigoBanco.Trim & "-7"
                    objBoleto.Dados.First.CodigoBanco2 = objBoleto.Dados.First.CodigoBanco

                ElseIf objBoleto.Dados.First.CodigoBanco.Trim.Contains("001") Then
                    objBoleto.Cabecalho.Banco = basCabecalhoBoletoSimples.enm_Bancos.BancoDoBrasil
                    objBoleto.Dados.First.LocalPagamento = "PAGAR PREFERENCIALMENTE NO BANCO DO BRASIL"

                    objBoleto.Dados.First.CodigoBanco = objBoleto.Dados.First.CodigoBanco.Trim & "-9"
                    objBoleto.Dados.First.CodigoBanco2 = objBoleto.Dados.First.CodigoBanco

                ElseIf objBoleto.Dados.First.CodigoBanco.Trim.Contains("341") Then
                    objBoleto.Cabecalho.Banco = basCabecalhoBoletoSimples.enm_Bancos.Itau
                    objBoleto.Dados.First.LocalPagamento = "PAGAR PREFERENCIALMENTE NO BANCO ITAÚ"

                    objBoleto.Dados.First.CodigoBanco = objBoleto.Dados.First.CodigoBanco.Trim & "-7"
                    objBoleto.Dados.First.CodigoBanco2 = objBoleto.Dados.First.CodigoBanco

                ElseIf objBoleto.Dados.First.CodigoBanco.Trim.Contains("237") Then
                    objBoleto.Cabecalho.Banco = basCabecalhoBoletoSimples.enm_Bancos.Bradesco
                    objBoleto.Dados.First.LocalPagamento = "PAGAR PREFERENCIALMENTE NO BANCO BRADESCO"

                    objBoleto.Dados.First.CodigoBanco = objBoleto.Dados.First.CodigoBanco.Trim & "-2"
                    objBoleto.Dados.First.CodigoBanco2 = objBoleto.Dados.First.CodigoBanco

                ElseIf objBoleto.Dados.First.CodigoBanco.Trim.Contains("399") Then
                    objBoleto.Cabecalho.Banco = basCabecalhoBoletoSimples.enm_Bancos.HSBC
                    objBoleto.Dados.First.LocalPagamento = "PAGAR PREFERENCIALMENTE NO BANCO HSBC"

                    objBoleto.Dados.First.CodigoBanco = objBoleto.Dados.First.CodigoBanco.Trim & "-9"
                    objBoleto.Dados.First.CodigoBanco2 = objBoleto.Dados.First.CodigoBanco

                ElseIf objBoleto.Dados.First.CodigoBanco.Trim.Contains("422") Then
                    objBoleto.Cabecalho.Banco = basCabecalhoBoletoSimples.enm_Bancos.Safra
                    ' Unlike the other branches, this one sets a payment place that names no
                    ' preferred bank.
                    objBoleto.Dados.First.LocalPagamento = "PAGÁVEL EM QUALQUER BANCO DO SISTEMA DE COMPENSAÇÃO"

                    objBoleto.Dados.First.CodigoBanco = objBoleto.Dados.First.CodigoBanco.Trim & "-7"
                    objBoleto.Dados.First.CodigoBanco2 = objBoleto.Dados.First.CodigoBanco

                End If

                objBoleto.Dados.First.LinhaDigitavel = Me.formatalinhaDigitavel(objBoleto.Dados.First.LinhaDigitavel)
            End If

            Return objBoleto

        Catch ex As Exception
            Throw ex

        End Try
    End Function

    ''' <summary>
    ''' Splits the 47-character line into groups of 5.5 5.6 5.6 1 14, with dots inside groups and
    ''' spaces between them, giving a 54-character string. Example: a 44-digit input gets "000"
    ''' added at its end before grouping, and a 50-digit input loses its last 3 digits.
    ''' </summary>
    Private Function formatalinhaDigitavel(ByVal linhaDigitavel As String) As String
        Try
            'dimensiona a linha digitavel para 47 caracteres 
            linhaDigitavel = Microsoft.VisualBasic.Left(linhaDigitavel & New String("0", 47), 47)
            Return linhaDigitavel.Substring(0, 5) & "." & linhaDigitavel.Substring(5, 5) & " " &
                   linhaDigitavel.Substring(10, 5) & "." & linhaDigitavel.Substring(15, 6) & " " &
                   linhaDigitavel.Substring(21, 5) & "." & linhaDigitavel.Substring(26, 6) & " " &
                   linhaDigitavel.Substring(32, 1) & " " & linhaDigitavel.Substring(33, 14)
        Catch ex As Exception

        End Try
    End Function

End Class
