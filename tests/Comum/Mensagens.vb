Imports System.Windows.Forms

' Screens are driven from one thread at a time: the test projects that link this file run their tests one after another.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test helper (link it into a test project with &lt;Compile Include="..\Comum\Mensagens.vb" /&gt;): while an instance is alive,
''' every modal message window of MostraMsg (sa_glo_Componentes.frmMensagem) that opens on this thread's message loop is
''' answered at once and its text is recorded in Textos (its caption in Titulos).
''' Answers are taken in order from the ones given to the constructor; when they run out, the window's default button
''' (OK, or Sim for sbMsgSimNao) answers.
''' <code>
''' Using objMsg As New Mensagens(DialogResult.Cancel)
'''     ... code that calls MostraMsg.sbMsgOkCancel(...) ...
'''     Assert.Contains("Confirma", objMsg.Textos.Single)
''' End Using
''' </code>
''' </summary>
Public NotInheritable Class Mensagens
    Implements IDisposable

    Public ReadOnly Textos As New List(Of String)
    Public ReadOnly Titulos As New List(Of String)

    Private ReadOnly filRespostas As Queue(Of DialogResult)
    Private ReadOnly lstRespondidas As New List(Of Form)

    Public Sub New(ByVal ParamArray p_arrRespostas() As DialogResult)
        filRespostas = New Queue(Of DialogResult)(p_arrRespostas)
        AddHandler Application.Idle, AddressOf sbResponde
    End Sub

    Private Sub sbResponde(ByVal sender As Object, ByVal e As EventArgs)
        For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList
            If frm.Name <> "frmMensagem" OrElse Not frm.Visible OrElse lstRespondidas.Contains(frm) Then Continue For
            lstRespondidas.Add(frm)
            Titulos.Add(frm.Text)
            Textos.Add(frm.Controls("lblMensagem").Text)
            frm.DialogResult = If(filRespostas.Count > 0, filRespostas.Dequeue, CType(frm.AcceptButton, Button).DialogResult)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        RemoveHandler Application.Idle, AddressOf sbResponde
    End Sub

End Class
