Imports System.Windows.Forms

''' <summary>
''' Test helper (link it into a test project with &lt;Compile Include="..\Comum\Modal.vb" /&gt;): while alive, runs
''' p_objPasso once on the first visible form named p_strTela that opens (a modal dialog), on the message loop of that
''' dialog; a failure of the step closes the dialog and is rethrown at Dispose.
''' </summary>
Public NotInheritable Class Modal
    Implements IDisposable
    Private ReadOnly strTela As String
    Private ReadOnly objPasso As Action(Of Form)
    Private blnFeito As Boolean
    Private objErro As Exception

    Public Sub New(ByVal p_strTela As String, ByVal p_objPasso As Action(Of Form))
        strTela = p_strTela
        objPasso = p_objPasso
        AddHandler Application.Idle, AddressOf sbIdle
    End Sub

    Private Sub sbIdle(sender As Object, e As EventArgs)
        If blnFeito Then Return
        Dim frm = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Name = strTela AndAlso f.Visible)
        If frm Is Nothing Then Return
        blnFeito = True
        Try
            objPasso(frm)
        Catch ex As Exception
            objErro = ex
            frm.Close()
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        RemoveHandler Application.Idle, AddressOf sbIdle
        Xunit.Assert.True(blnFeito, strTela & " não abriu")
        If objErro IsNot Nothing Then Throw New Exception(strTela & ": " & objErro.Message, objErro)
    End Sub
End Class
