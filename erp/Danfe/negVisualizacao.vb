Imports System.Windows.Forms

''' <summary>
''' Visualização dos relatórios: uma janela com as páginas de um Impressao.basImpressao, uma abaixo da outra. Os
''' relatórios a chamam sem referência, por Globais.fnChamaDll(...).sbVisualizar(objImpressao).
''' </summary>
Public Class negVisualizacao

    ''' <summary>Pixels por milímetro das páginas na tela.</summary>
    Private Const CONST_Escala As Single = 3.5F

    ''' <summary>Abre a janela e espera que o usuário a feche.</summary>
    Public Sub sbVisualizar(ByVal p_objImpressao As Impressao.basImpressao)
        Dim objImprimir As New Impressao.NegImprimir
        Dim objTamanho = objImprimir.fnTamanhoPagina(p_objImpressao)
        Using frmVisualizacao As New Form With {.Text = "Visualização", .Width = CInt(objTamanho.Width * CONST_Escala) + 60,
                                                .Height = 900, .StartPosition = FormStartPosition.CenterScreen}
            Dim pnlPaginas As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True, .FlowDirection = FlowDirection.TopDown,
                                                        .WrapContents = False, .BackColor = Color.Gray}
            For intPagina = 0 To objImprimir.fnQuantidadePaginas(p_objImpressao) - 1
                Dim bmpPagina As New Bitmap(CInt(objTamanho.Width * CONST_Escala), CInt(objTamanho.Height * CONST_Escala))
                bmpPagina.SetResolution(CONST_Escala * 25.4F, CONST_Escala * 25.4F)
                Using objGraphics = Graphics.FromImage(bmpPagina)
                    objGraphics.Clear(Color.White)
                    objImprimir.sbDesenharPagina(p_objImpressao, intPagina, objGraphics)
                End Using
                pnlPaginas.Controls.Add(New PictureBox With {.Image = bmpPagina, .SizeMode = PictureBoxSizeMode.AutoSize, .Margin = New Padding(10)})
            Next
            frmVisualizacao.Controls.Add(pnlPaginas)
            frmVisualizacao.ShowDialog()
        End Using
    End Sub

End Class
