''' <summary>
''' Ícone da janela de mensagem (MostraMsg). Os sinônimos usados pelas telas têm o mesmo valor.
''' </summary>
Public Enum ImagemMsg
    Informacao = 1
    Informação = 1
    Exclamacao = 2
    Exclamação = 2
    Exc = 2
    Erro = 3
    CRITICAL = 3
    OK = 4
    Certo = 4
    Sucesso = 4
    Salvar = 5
    Alerta = 6
    Aviso = 6
    Atencao = 6
End Enum

''' <summary>
''' Esquema de cores da janela de mensagem.
''' </summary>
Public Enum Cor
    PretoBranco = 0
End Enum
