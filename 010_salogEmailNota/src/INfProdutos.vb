''' <summary>
''' Contract for basNfProdutos records, fetched by an Integer company and a note-number string, plus
''' update and insert.
''' </summary>
Interface INfProdutos
    Function fnConsultaTodos() As List(Of basNfProdutos)
    Function fnConsultaTodos(p_intLimite As Integer) As List(Of basNfProdutos)
    Function fnConsulta01(p_intEmpresa As Integer, p_NumNota As String) As List(Of basNfProdutos)
    Sub sbAlterar(p_NfProdutos As basNfProdutos)
    Sub sbInserir(p_NfProdutos As basNfProdutos)
    Sub Dispose()
End Interface
