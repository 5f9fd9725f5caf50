''' <summary>
''' Repository contract: load a full document, insert one returning its number, release resources.
''' </summary>
Friend Interface IDocumento
    Sub Dispose()
    Function fnConsultaDocumentoCompleto(ByVal p_intEmpresa As Integer, ByVal p_intSeq As Integer) As basDocumentoExtendido
    Function fnInsereDoc(ByVal p_objDocumento As basDocumentoExtendido, ByVal p_strModelo As String) As Integer
End Interface
