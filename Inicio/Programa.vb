Imports System.Windows.Forms
Imports Configuracao

''' <summary>
''' The program's start: company, user and company group come from the shipped settings (Configuracao.ini, read by
''' Configuracao.Config); the main menu opens each screen through the entry its part already has.
''' </summary>
Public Module Programa

    <STAThread>
    Public Sub Main()
        ' A Brazilian Windows host: dates and numbers in the screens are read and written in pt-BR.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pt-BR")
        Application.EnableVisualStyles()
        Config.sbLimparConfig(Config.Empresa, Config.Usuario)
        Application.Run(New frmMenu)
    End Sub

End Module
