''' <summary>Códigos de barras desenhados pelo motor: Code 128 (conjunto B) e Intercalado 2 de 5 (boletos).</summary>
Public Module basCodigoDeBarra

    Public Enum enmTipoCodigo
        Code128 = 0
        I2of5 = 1
        Interleaved2of5 = 1
        InterleavedDoisDeCinco = 1
        enmI25 = 1
    End Enum

    ''' <summary>
    ''' Indexed by symbol value. Each string gives the widths of its alternating bars and spaces;
    ''' the final entry has seven.
    ''' </summary>
    Private ReadOnly CONST_Code128 As String() = (
        "212222 222122 222221 121223 121322 131222 122213 122312 132212 221213 221312 231212 112232 122132 122231 113222 " &
        "123122 123221 223211 221132 221231 213212 223112 312131 311222 321122 321221 312212 322112 322211 212123 212321 " &
        "232121 111323 131123 131321 112313 132113 132311 211313 231113 231311 112133 112331 132131 113123 113321 133121 " &
        "313121 211331 231131 213113 213311 213131 311123 311321 331121 312113 312311 332111 314111 221411 431111 111224 " &
        "111422 121124 121421 141122 141221 112214 112412 122114 122411 142112 142211 241211 221114 413111 241112 134111 " &
        "111242 121142 121241 114212 124112 124211 411212 421112 421211 212141 214121 412121 111143 111341 131141 114113 " &
        "114311 411113 411311 113141 114131 311141 411131 211412 211214 211232 2331112").Split(" "c)

    ''' <summary>
    ''' Each digit's five elements, where w becomes 3 modules and n becomes 1.
    ''' </summary>
    Private ReadOnly CONST_I25 As String() = {"nnwwn", "wnnnw", "nwnnw", "wwnnn", "nnwnw", "wnwnn", "nwwnn", "nnnww", "wnnwn", "nwnwn"}

    ''' <summary>
    ''' Larguras, em módulos, das barras e espaços alternados (começando por uma barra). O 2 de 5 aceita só dígitos
    ''' (um zero à esquerda completa uma quantidade ímpar); o Code 128 aceita os caracteres de espaço a "~".
    ''' </summary>
    Friend Function fnModulos(ByVal p_enmTipo As enmTipoCodigo, ByVal p_strValor As String) As List(Of Integer)
        Dim lstModulos As New List(Of Integer)
        If p_enmTipo = enmTipoCodigo.Code128 Then
            ' The list starts with 104, the Code 128 Start B symbol.
            Dim lstCodigos As New List(Of Integer) From {104}
            For Each chrLetra In p_strValor
                If AscW(chrLetra) < 32 OrElse AscW(chrLetra) > 126 Then Throw New ArgumentException("Caractere inválido para Code 128: " & chrLetra)
                ' Example: "A" (65) gives value 33.
                lstCodigos.Add(AscW(chrLetra) - 32)
            Next
            ' The checksum is the start value plus each value times its position, modulo 103. For
            ' "AB": 104 + 33 + 34 × 2 = 205, and 205 mod 103 = 102.
            Dim intSoma As Integer = 104
            For intI = 1 To lstCodigos.Count - 1
                intSoma += lstCodigos(intI) * intI
            Next
            lstCodigos.Add(intSoma Mod 103)
            lstCodigos.Add(106)
            For Each intCodigo In lstCodigos
                ' Each width digit becomes an integer module count.
                lstModulos.AddRange(CONST_Code128(intCodigo).Select(Function(c) AscW(c) - AscW("0"c)))
            Next
        Else
            If p_strValor.Any(Function(c) Not Char.IsDigit(c)) Then Throw New ArgumentException("O código 2 de 5 aceita só dígitos: " & p_strValor)
            ' Example: "123" becomes "0123".
            If p_strValor.Length Mod 2 = 1 Then p_strValor = "0" & p_strValor
            lstModulos.AddRange({1, 1, 1, 1})
            For intI = 0 To p_strValor.Length - 1 Step 2
                ' In each digit pair, the first digit sets the bars and the second sets the
                ' interleaved spaces.
                Dim strBarras = CONST_I25(AscW(p_strValor(intI)) - AscW("0"c))
                Dim strEspacos = CONST_I25(AscW(p_strValor(intI + 1)) - AscW("0"c))
                For intJ = 0 To 4
                    lstModulos.Add(If(strBarras(intJ) = "w"c, 3, 1))
                    lstModulos.Add(If(strEspacos(intJ) = "w"c, 3, 1))
                Next
            Next
            ' Stop pattern.
            lstModulos.AddRange({3, 1, 1})
        End If
        Return lstModulos
    End Function

End Module
