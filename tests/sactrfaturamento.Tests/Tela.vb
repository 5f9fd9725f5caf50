''' <summary>
''' Drives the modal screens as a user would: a timer picks a code in the movement-type lookup and runs the next step on
''' the screen under test once no dialog is open over it (the message boxes are answered by Comum's Mensagens).
''' </summary>
Public Class Tela
    Private ReadOnly objPassos As New Queue(Of Action(Of Form))
    Private ReadOnly objCodigos As New Queue(Of Integer)
    Private blnOcupado As Boolean

    ''' <summary>Codes to pick, in order, each time the lookup opens.</summary>
    Public Sub sbEscolher(ParamArray p_intCodigos As Integer())
        For Each intCodigo In p_intCodigos
            objCodigos.Enqueue(intCodigo)
        Next
    End Sub

    Public Sub sbPasso(ByVal p_objPasso As Action(Of Form))
        objPassos.Enqueue(p_objPasso)
    End Sub

    ''' <summary>Opens the screen through p_objAbrir (which returns when it closes), running the queued steps on it.</summary>
    Public Sub sbExecutar(ByVal p_strTela As String, ByVal p_objAbrir As Action)
        Using objTimer As New Timer With {.Interval = 50}
            AddHandler objTimer.Tick, Sub() sbTick(p_strTela)
            objTimer.Start()
            p_objAbrir()
        End Using
        Xunit.Assert.Empty(objPassos)
    End Sub

    Private Sub sbTick(ByVal p_strTela As String)
        Dim lstAbertas = Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible).ToList
        Dim frmCaptura = lstAbertas.FirstOrDefault(Function(f) f.Name = "frmCapturaTipoMovimento")
        If frmCaptura IsNot Nothing Then
            Dim grd = fnCtl(Of DataGridView)(frmCaptura, "grdCaptura")
            Dim intCodigo = objCodigos.Dequeue
            grd.CurrentCell = grd.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells(0).Value) = intCodigo).Cells(0)
            sbClicar(frmCaptura, "btnCapturar")
            Return
        End If
        Dim frmTela = lstAbertas.LastOrDefault(Function(f) f.Name = p_strTela)
        If frmTela IsNot Nothing AndAlso Not blnOcupado AndAlso lstAbertas.Last Is frmTela AndAlso objPassos.Count > 0 Then
            Dim objPasso = objPassos.Dequeue
            blnOcupado = True
            frmTela.BeginInvoke(Sub()
                                    Try
                                        objPasso(frmTela)
                                    Finally
                                        blnOcupado = False
                                    End Try
                                End Sub)
        End If
    End Sub

    ''' <summary>A key pressed in a control (its KeyDown handler).</summary>
    Public Shared Sub sbTecla(ByVal p_frm As Form, ByVal p_strControle As String, ByVal p_enmTecla As Keys)
        GetType(Control).GetMethod("OnKeyDown", Membro).Invoke(fnCtl(Of Control)(p_frm, p_strControle), {New KeyEventArgs(p_enmTecla)})
    End Sub
End Class
