''' <summary>
''' Alinhamentos de texto. Os nomes de um mesmo grupo são sinônimos. Horizontal: Esquerda põe o início do texto em X,
''' Direita põe o fim do texto em X, Centro centra o texto em X (o parágrafo quebrado em Largura,
''' na área de X a X + Largura), MeioDaArea centra o texto na área de X a X + Largura
''' (sem Largura, como Esquerda), JustificadoPreserva alinha as duas margens da Largura e preserva a última linha.
''' Vertical: Centro (o padrão) põe o meio da linha em Y, Topo o alto, Baixo o pé, Baseline a linha de base. Sem
''' alinhamento, o texto fica centrado em X e em Y.
''' </summary>
Public Module basAlinhamento

    Public Enum enmAlinHorizontal
        Centro = 0
        Center = 0
        Esquerda = 1
        Esquerdo = 1
        Left = 1
        AEsquerda = 1
        Direita = 2
        Direito = 2
        Right = 2
        MeioDaArea = 3
        Centralizado = 3
        JustificadoPreserva = 4
    End Enum

    Public Enum enmAlinVertical
        Centro = 0
        Nenhum = 0
        Padrao = 0
        Topo = 1
        Top = 1
        Superior = 1
        Baixo = 2
        Baseline = 3
        BottomBaseLine = 3
    End Enum

End Module
