Imports System.Globalization
Imports System.IO
Imports System.Reflection

''' <summary>
''' Funções globais do ERP: conversões e formatos de números, valores, datas e horas (o banco guarda datas "yyyyMMdd"
''' e horas "HHmmss"), máscaras de documentos e a carga de DLLs por reflexão (fnChamaDll).
''' elvivik_FuncoesGlobais.Globais é este mesmo arquivo, compilado também em erp/elvivik_FuncoesGlobais.
''' </summary>
Public Module Globais

    Private ReadOnly objCulturaBR As New CultureInfo("pt-BR")

    ''' <summary>Texto (ou número) em Double; Nothing e "" dão 0. Aceita "1234.5" e "1.234,5".</summary>
    Public Function fnToDbl(ByVal p_objValor As Object) As Double
        If p_objValor Is Nothing OrElse IsDBNull(p_objValor) Then Return 0
        If TypeOf p_objValor Is Double OrElse TypeOf p_objValor Is Decimal OrElse TypeOf p_objValor Is Integer OrElse TypeOf p_objValor Is Long OrElse TypeOf p_objValor Is Single Then Return CDbl(p_objValor)
        Dim strValor As String = CStr(p_objValor).Replace("R$", "").Trim
        If strValor = "" Then Return 0
        Dim dblValor As Double
        If strValor.Contains(",") Then
            Double.TryParse(strValor, NumberStyles.Any, objCulturaBR, dblValor)
        Else
            Double.TryParse(strValor, NumberStyles.Any, CultureInfo.InvariantCulture, dblValor)
        End If
        Return dblValor
    End Function

    ''' <summary>Valor no formato monetário brasileiro ("1.234,56"); p_blnSimbolo põe "R$ " à frente, p_blnSemMilhar tira o separador de milhar.</summary>
    Public Function fnFormataValorMonetario(ByVal p_objValor As Object, ByVal p_intCasas As Integer, ByVal p_blnSimbolo As Boolean, ByVal p_blnSemMilhar As Boolean) As String
        Dim strValor As String = fnToDbl(p_objValor).ToString(If(p_blnSemMilhar, "0.", "#,##0.") & New String("0"c, p_intCasas), objCulturaBR)
        If p_intCasas <= 0 Then strValor = strValor.TrimEnd(","c)
        Return If(p_blnSimbolo, "R$ " & strValor, strValor)
    End Function

    Public Function fnFormataValorMonetario(ByVal p_objValor As Object, ByVal p_blnSimbolo As Boolean, ByVal p_blnSemMilhar As Boolean) As String
        Return fnFormataValorMonetario(p_objValor, 2, p_blnSimbolo, p_blnSemMilhar)
    End Function

    Public Function fnFormataValorMonetario(ByVal p_objValor As Object) As String
        Return fnFormataValorMonetario(p_objValor, 2, False, False)
    End Function

    ''' <summary>Número com p_intCasas decimais, sem separador de milhar, na cultura do programa (as telas o leem de volta com Parse).</summary>
    Public Function fnFormataValor(ByVal p_dblValor As Double, Optional ByVal p_intCasas As Integer = 2) As String
        Return Math.Round(p_dblValor, p_intCasas).ToString("F" & p_intCasas, CultureInfo.CurrentCulture)
    End Function

    ''' <summary>Data para o formato do banco, "yyyyMMdd".</summary>
    Public Function fnConverterData(ByVal p_dtmData As Date) As String
        Return p_dtmData.ToString("yyyyMMdd", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Texto de data nos dois sentidos: "yyyyMMdd" (do banco) dá a Date; uma data de tela (na cultura do programa, "dd/MM/yyyy" no Brasil) dá o texto "yyyyMMdd".
    ''' Texto vazio ou inválido dá "".
    ''' </summary>
    Public Function fnConverterData(ByVal p_strData As String) As Object
        Dim strData As String = If(p_strData, "").Trim
        Dim dtmData As Date
        If strData.Length = 8 AndAlso IsNumeric(strData) AndAlso Date.TryParseExact(strData, "yyyyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, dtmData) Then Return dtmData
        If Date.TryParse(strData, CultureInfo.CurrentCulture, DateTimeStyles.None, dtmData) OrElse Date.TryParse(strData, objCulturaBR, DateTimeStyles.None, dtmData) Then Return fnConverterData(dtmData)
        Return ""
    End Function

    ''' <summary>"yyyyMMdd" (ou uma Date) em "dd/MM/yyyy"; vazio dá "".</summary>
    Public Function fnFormatarData(ByVal p_objData As Object) As String
        If p_objData Is Nothing OrElse IsDBNull(p_objData) Then Return ""
        If TypeOf p_objData Is Date Then Return CDate(p_objData).ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
        Dim strData As String = CStr(p_objData).Trim
        If strData.Length >= 8 AndAlso IsNumeric(strData.Substring(0, 8)) Then Return strData.Substring(6, 2) & "/" & strData.Substring(4, 2) & "/" & strData.Substring(0, 4)
        Return strData
    End Function

    ''' <summary>Hora para o formato do banco, "HHmmss".</summary>
    Public Function fnConverterHora(ByVal p_dtmHora As Date) As String
        Return p_dtmHora.ToString("HHmmss", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>"HHmmss" em "HH:mm:ss"; vazio dá "".</summary>
    Public Function fnFormatarHora(ByVal p_strHora As String) As String
        Dim strHora As String = If(p_strHora, "").Trim
        If strHora = "" OrElse strHora.Contains(":") Then Return strHora
        strHora = strHora.PadLeft(6, "0"c)
        Return strHora.Substring(0, 2) & ":" & strHora.Substring(2, 2) & ":" & strHora.Substring(4, 2)
    End Function

    ''' <summary>Os dígitos de um CPF (11) ou CNPJ (14) com a máscara; outro tamanho volta como veio.</summary>
    Public Function fnFormataCPFouCNPJ(ByVal p_strDocumento As String) As String
        Dim strDigitos As String = fnSoDigitos(p_strDocumento)
        Select Case strDigitos.Length
            Case 11 : Return Convert.ToInt64(strDigitos).ToString("000\.000\.000\-00")
            Case 14 : Return Convert.ToInt64(strDigitos).ToString("00\.000\.000\/0000\-00")
            Case Else : Return If(p_strDocumento, "")
        End Select
    End Function

    ''' <summary>CEP "00000-000".</summary>
    Public Function fnFormataCEP(ByVal p_strCEP As String) As String
        Dim strDigitos As String = fnSoDigitos(p_strCEP)
        If strDigitos.Length <> 8 Then Return If(p_strCEP, "")
        Return strDigitos.Substring(0, 5) & "-" & strDigitos.Substring(5)
    End Function

    ''' <summary>Telefone "(00) 0000-0000" ou "(00) 00000-0000"; sem DDD, só o número com hífen.</summary>
    Public Function fnFormataTelefone(ByVal p_strTelefone As String) As String
        Dim strDigitos As String = fnSoDigitos(p_strTelefone)
        Select Case strDigitos.Length
            Case 8, 9 : Return strDigitos.Substring(0, strDigitos.Length - 4) & "-" & strDigitos.Substring(strDigitos.Length - 4)
            Case 10, 11 : Return "(" & strDigitos.Substring(0, 2) & ") " & fnFormataTelefone(strDigitos.Substring(2))
            Case Else : Return If(p_strTelefone, "")
        End Select
    End Function

    ''' <summary>Nome do mês em português ("janeiro" ... "dezembro").</summary>
    Public Function fnMesPorExtenso(ByVal p_intMes As Integer) As String
        Return objCulturaBR.DateTimeFormat.GetMonthName(p_intMes).ToLower(objCulturaBR)
    End Function

    ''' <summary>Filtro de KeyPress: passam dígitos e teclas de controle; p_blnDecimal deixa passar a vírgula, p_blnNegativo o sinal "-".</summary>
    Public Function fnSoValor(ByVal sender As Object, ByVal p_chrTecla As Char, ByVal p_blnDecimal As Boolean, ByVal p_blnNegativo As Boolean) As Char
        If Char.IsDigit(p_chrTecla) OrElse Char.IsControl(p_chrTecla) Then Return p_chrTecla
        If p_blnDecimal AndAlso p_chrTecla = ","c Then Return p_chrTecla
        If p_blnNegativo AndAlso p_chrTecla = "-"c Then Return p_chrTecla
        Return ChrW(0)
    End Function

    ''' <summary>Largura proporcional de uma imagem redimensionada para outra altura.</summary>
    Public Function fnAlturaProprocional(ByVal p_dblAlturaOriginal As Double, ByVal p_dblAlturaNova As Double, ByVal p_dblLarguraOriginal As Double) As Double
        If p_dblAlturaOriginal = 0 Then Return 0
        Return p_dblLarguraOriginal * p_dblAlturaNova / p_dblAlturaOriginal
    End Function

    ''' <summary>
    ''' NÃO DECODIFICA NADA: devolve o texto como o recebeu. O algoritmo e a chave verdadeiros não fazem parte do projeto
    ''' (o chamador passa só o marcador "CHAVE_DECRIPTO"), e nenhum decodificador é escrito aqui.
    ''' </summary>
    Public Function fnDecriptoSimples(ByVal p_strTexto As String, ByVal p_strChave As String) As String
        Return p_strTexto
    End Function

    ''' <summary>
    ''' Carrega uma DLL por reflexão e devolve uma instância da classe, para chamadas tardias. Duas formas:
    ''' (pasta, "Arquivo.dll", classe) e (assembly, classe, método). Quando a pasta não existe ou não tem a DLL,
    ''' procura na pasta do programa em execução.
    ''' </summary>
    Public Function fnChamaDll(ByVal p_strPastaOuAssembly As String, ByVal p_strDllOuClasse As String, ByVal p_strClasseOuMetodo As String) As Object
        Dim strArquivo As String
        Dim strClasse As String
        If p_strDllOuClasse.EndsWith(".dll", StringComparison.OrdinalIgnoreCase) Then
            strArquivo = Path.Combine(p_strPastaOuAssembly.Replace("\"c, Path.DirectorySeparatorChar), p_strDllOuClasse)
            strClasse = p_strClasseOuMetodo
        Else
            strArquivo = p_strPastaOuAssembly & ".dll"
            strClasse = p_strDllOuClasse
        End If
        If Not File.Exists(strArquivo) Then strArquivo = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, Path.GetFileName(strArquivo))
        Dim objAssembly As Assembly = Assembly.LoadFrom(strArquivo)
        Dim objTipo As Type = objAssembly.GetTypes.FirstOrDefault(Function(t) t.FullName = strClasse OrElse t.Name = strClasse)
        If objTipo Is Nothing Then Throw New TypeLoadException("Classe " & strClasse & " não encontrada em " & strArquivo)
        Return Activator.CreateInstance(objTipo)
    End Function

    Private Function fnSoDigitos(ByVal p_strTexto As String) As String
        Return New String(If(p_strTexto, "").Where(Function(c) Char.IsDigit(c)).ToArray)
    End Function

End Module
