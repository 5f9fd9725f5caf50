''' <summary>
''' Lists three values numbered 1 to 3, so no member takes the default zero.
''' </summary>
Public Enum enmTipoCartaCobrancaPadrao
    Normal = 1
    Prefeitura = 2
    Prefeitura2 = 3
End Enum
