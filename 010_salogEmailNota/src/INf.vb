''' <summary>
''' Contract for listing, fetching by company and document strings, updating and inserting basNf
''' records.
''' </summary>
Interface INf
    Function fnConsultaTodos() As List(Of basNf)
    Function fnConsultaTodos(p_intLimite As Integer) As List(Of basNf)
    Function fnConsulta01(p_NumEmpresa As String, p_NumDoc As String) As List(Of basNf)
    Sub sbAlterar(p_Nf As basNf)
    Sub sbInserir(p_Nf As basNf)
    Sub Dispose()
End Interface
