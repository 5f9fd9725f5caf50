' Shows recipient records from negCadastroRecipiente.fnConsultaExtendido in grdCaptura ten rows at
' a time and lets the operator pick one; the form then closes and the caller reads the choice
' through objCapturado. Loading and searching replace Lista using the code and description
' filters. The paging buttons and keys move intIndex in steps of ten and redraw through
' sbMostra10, which also sets which navigation buttons are enabled. Double-click, the capture
' button and Ctrl+C all go through sbCaptura, and the helper routines rethrow their errors so the
' event handlers report them with sbMsgErro.
Imports sa_glo_Componentes
Imports sa_glo_Componentes.MostraMsg
Imports Configuracao
Imports Configuracao.Config

Public Class frmCapturaRecipiente

    Private objBiding As BindingSource

    ''' <summary>
    ''' Current search results; sbCarregarTela and btnPesquisar_Click replace the whole list, and
    ''' every paging step reads from it.
    ''' </summary>
    Private Lista As List(Of basCadastroRecipienteExtendido)

    Private negRecipiente As New negCadastroRecipiente(Config.Empresa, Config.Usuario)

    Private objCaptura As basCadastroRecipienteExtendido

    ''' <summary>
    ''' Zero-based position in Lista of the first row on screen; every assignment keeps it a
    ''' multiple of ten.
    ''' </summary>
    Private intIndex As Integer = 0

    Private Sub grdCaptura_CellDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdCaptura.CellDoubleClick
        Try
            ' Column 0 holds REC_CODIGO, which sbCaptura uses to look the record up in Lista.
            sbCaptura(Me.grdCaptura.Rows(e.RowIndex).Cells(0).Value)
        Catch ex As Exception
            sbMsgErro(ex, Config.Usuario)
        End Try
    End Sub

    Private Sub btnCapturar_Click(sender As System.Object, e As System.EventArgs) Handles btnCapturar.Click
        Try
            ' Needs a selected row; with none the lookup throws and the handler reports it.
            sbCaptura(Me.grdCaptura.SelectedRows(0).Cells(0).Value)
        Catch ex As Exception
            sbMsgErro(ex, Config.Usuario)
        End Try
    End Sub

    Private Sub frmCapturaRecipiente_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' Each shortcut is tested separately, so a single key event runs at most the branches
            ' whose conditions match.
            If e.Control = True AndAlso e.KeyCode = Keys.C Then
                sbCaptura(Me.grdCaptura.SelectedRows(0).Cells(0).Value)
            End If

            If e.KeyCode = Keys.Escape Then
                Me.Close()
            End If

            If e.Control = True AndAlso e.KeyCode = Keys.F7 Then
                sbInicio()
            End If

            ' Checking Enabled keeps the keys within the same bounds as the buttons, so intIndex
            ' cannot drop below 0 or pass the last page.
            If e.KeyCode = Keys.PageUp AndAlso btnRetorna.Enabled Then
                sbRetorna()
            End If

            If e.KeyCode = Keys.PageDown AndAlso btnAvanca.Enabled Then
                sbAvanca()
            End If

            If e.Control = True AndAlso e.KeyCode = Keys.F8 Then
                sbFinal()
            End If
        Catch ex As Exception
            sbMsgErro(ex, Config.Usuario)
        End Try
    End Sub

    Private Sub btnSair_Click(sender As System.Object, e As System.EventArgs) Handles btnSair.Click
        Try
            Me.Close()
        Catch ex As Exception
            sbMsgErro(ex, Config.Usuario)
        End Try
    End Sub

    Private Sub frmCapturaRecipiente_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Try
            sbCarregarTela()
        Catch ex As Exception
            sbMsgErro(ex, Config.Usuario)
        End Try
    End Sub

    Private Sub btnFinal_Click(sender As System.Object, e As System.EventArgs) Handles btnFinal.Click
        Try
            sbFinal()
        Catch ex As Exception
            sbMsgErro(ex, Config.Usuario)
        End Try
    End Sub

    Private Sub btnAvanca_Click(sender As System.Object, e As System.EventArgs) Handles btnAvanca.Click
        Try
            sbAvanca()
        Catch ex As Exception
            sbMsgErro(ex, Config.Usuario)
        End Try
    End Sub

    Private Sub btnRetorna_Click(sender As System.Object, e As System.EventArgs) Handles btnRetorna.Click
        Try
            sbRetorna()
        Catch ex As Exception
            sbMsgErro(ex, Config.Usuario)
        End Try
    End Sub

    Private Sub btnInicio_Click(sender As System.Object, e As System.EventArgs) Handles btnInicio.Click
        Try
            sbInicio()
        Catch ex As Exception
            sbMsgErro(ex, Config.Usuario)
        End Try
    End Sub

    Private Sub sbCarregarTela()
        Try
            Titulo1.sbAlteraMensagem(1, "Versão: " & System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileVersion)
            Titulo1.sbAlteraMensagem(2, "Operador: " & Config.Usuario)
            Titulo1.Empresa = Config.Empresa

            Me.grdCaptura.Rows.Clear()

            ' The filters are read from the text boxes as they stand when the form loads.
            Lista = negRecipiente.fnConsultaExtendido(Config.Empresa, Me.txtCodigo.Text, Me.txtDesc.Text)

            ' intIndex is still 0 on the first load, so the first page is shown.
            sbMostra10(intIndex)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub sbCaptura(intCodigo As Integer)
        Try

            objCaptura = Lista.Find(Function(p) intCodigo = p.Codigo)
            ' Only the exact value "0" lets the capture through. Any other value shows a warning,
            ' clears objCaptura and leaves the form open so the operator can choose again.
            If objCaptura.MAT_Dispon <> "0" Then
                MostraMsg.sbMsgOk("Item não disponível", "AVISO", 6)
                objCaptura = Nothing
                Exit Sub
            End If
            Me.Close()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Sub sbMostra10(intInicio As Integer)
        Try
            Me.grdCaptura.Rows.Clear()
            Dim objTemp As basCadastroRecipienteExtendido
            Dim i As Integer = intInicio
            ' fnUltimoIndice returns the last page's start, so intFim - 10 below is that start;
            ' the call may also reset intIndex to 0 when there are fewer than ten items.
            Dim intFim As Integer = fnUltimoIndice() + 10

            ' Stops at ten rows or at the end of Lista. For example, with 23 items and intInicio
            ' 20, only indices 20 to 22 are added.
            Do While i < intInicio + 10 And i <= Lista.Count - 1

                objTemp = Lista(i)

                Me.grdCaptura.Rows.Add(
                    objTemp.REC_CODIGO,
                    objTemp.REC_DESCRICAO,
                    fnStatus(objTemp.MAT_Dispon),
                    objTemp.MAT_QtdItAtu,
                    objTemp.MAT_PrcItem)

                i += 1
            Loop

            If intIndex = 0 Then
                btnInicio.Enabled = False
                btnRetorna.Enabled = False
            Else
                btnInicio.Enabled = True
                btnRetorna.Enabled = True
            End If

            ' Forward navigation is disabled once the current page is the last. With 23 items the
            ' last start is 20, so at intIndex 20 both buttons turn off.
            If intIndex >= intFim - 10 Then
                btnAvanca.Enabled = False
                btnFinal.Enabled = False
            Else
                btnAvanca.Enabled = True
                btnFinal.Enabled = True
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' The code is trimmed first, so " 1 " shows as "Bloqueado"; unknown codes are shown as "OK".
    ''' </summary>
    Private Function fnStatus(Dispon As String) As String
        Try
            Select Case Dispon.Trim
                Case "0"
                    Return "OK"
                Case "1"
                    Return "Bloqueado"
                Case "2"
                    Return "Inativo"
                Case Else
                    Return "OK"
            End Select
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the start index of the last page. For example, 23 items round up to 30, giving 20.
    ''' With fewer than ten items it returns 0 and also sets intIndex to 0 as a side effect.
    ''' </summary>
    Private Function fnUltimoIndice() As Integer
        Dim intTemp As Integer

        If Lista.Count < 10 Then
            intIndex = 0
            Return 0
            Exit Function
        Else
            intTemp = Lista.Count
            Do Until intTemp Mod 10 = 0
                intTemp += 1
            Loop
            Return intTemp - 10
        End If

    End Function

    Private Sub sbInicio()
        Try
            intIndex = 0
            sbMostra10(0)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub sbRetorna()
        Try
            ' btnRetorna is disabled on the first page, so this subtraction is only reached from
            ' intIndex 10 or more.
            intIndex = intIndex - 10
            sbMostra10(intIndex)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub sbAvanca()
        Try
            intIndex = intIndex + 10
            sbMostra10(intIndex)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub sbFinal()
        Try
            ' The same value is stored in intIndex and passed on, so the button state computed in
            ' sbMostra10 matches the page shown.
            Dim intTemp As Integer = fnUltimoIndice()
            intIndex = intTemp
            sbMostra10(intTemp)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' Read by the caller after the form closes. It holds the record accepted by sbCaptura, or
    ''' Nothing after a refused choice.
    ''' </summary>
    Property objCapturado As basCadastroRecipiente
        Get
            Return objCaptura
        End Get
        Set(value As basCadastroRecipiente)
            objCaptura = value
        End Set
    End Property

    Private Sub btnPesquisar_Click(sender As System.Object, e As System.EventArgs) Handles btnPesquisar.Click
        Try
            Lista = negRecipiente.fnConsultaExtendido(Config.Empresa, Me.txtCodigo.Text, Me.txtDesc.Text)
            ' The reset is needed because the old page index may lie beyond the end of the new,
            ' shorter result list.
            intIndex = 0
            sbMostra10(intIndex)
        Catch ex As Exception
            sbMsgErro(ex, Config.Usuario)
        End Try
    End Sub

    ''' <summary>
    ''' With KeyPreview on, any character key pressed outside the filter boxes advances one page while a later page exists.
    ''' </summary>
    Private Sub frmCapturaRecipiente_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            If Not Me.txtCodigo.Focused AndAlso Not Me.txtDesc.Focused AndAlso btnAvanca.Enabled Then
                sbAvanca()
            End If
        Catch ex As Exception
            sbMsgErro(ex, Config.Usuario)
        End Try

    End Sub
End Class
