''' <summary>
''' Read-only view of an e-mail configuration over the same six inherited fields, built empty, from
''' an SATBCFG_EMAIL XDocument, or from a basSATBCFG_EMAIL serialised with fnToXml and read back.
''' With no setters, none of the length caps from the editable class apply here, so text from XML
''' longer than those limits is kept whole. Clone rebuilds a new instance from this object's XML.
''' </summary>
Public Class basSATBCFG_EMAILResumo
    Inherits absSATBCFG_EMAIL

    Public Sub New()

        MyBase.New()

    End Sub

    Public Sub New(ByVal p_xmlEntrada As XDocument)

        MyBase.New(p_xmlEntrada)

    End Sub

    Public Sub New(ByVal p_objSATBCFG_EMAIL As basSATBCFG_EMAIL)

        MyBase.New(p_objSATBCFG_EMAIL.fnToXml)

    End Sub

    Public Function Clone() As basSATBCFG_EMAILResumo

        Try
            Return New basSATBCFG_EMAILResumo(Me.fnToXml)
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public ReadOnly Property Empresa As Integer
        Get
            Return intEmpresa
        End Get
    End Property

    Public ReadOnly Property Idconfig As Integer
        Get
            Return intIdconfig
        End Get
    End Property

    Public ReadOnly Property Assunto As String
        Get
            Return strAssunto
        End Get
    End Property

    Public ReadOnly Property Corpoemail As String
        Get
            Return strCorpoemail
        End Get
    End Property

    Public ReadOnly Property Assinatura As String
        Get
            Return strAssinatura
        End Get
    End Property

    Public ReadOnly Property Tipo As Integer
        Get
            Return intTipo
        End Get
    End Property

End Class
