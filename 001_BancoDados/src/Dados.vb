Imports BancoDados.ExcecaoBancoDados
Imports sa_glo_Componentes

Public Class Dados

#Region " Declarações "

  ' Variáveis
  Dim sServidor As String
  Dim sBanco As String
  Dim sUsuario As String
  Dim sSenha As String
  Dim intIdConexao As Integer
  Private iTipoBanco As enmTipoBanco
  Private sGravaLog As String = "SIM"   'Indica se utiliza o envio para o NegLog ou não (para entrar no serviço e sistema)

  'Funções da API do windows para acessa arquivos .ini
  Private Declare Auto Function GetPrivateProfileString Lib "kernel32.dll" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As System.Text.StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
  Private Declare Auto Function WritePrivateProfileString Lib "kernel32.dll" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
  Private oRegistro As Microsoft.Win32.RegistryKey

  'Atributo para indicar se a conexão com o banco foi feito por dados e usuário passados por parâmetro
  Private blnConexaoDireta As Boolean = False

#End Region

#Region " New "

  ''' <summary>
  ''' Método construtor padrão
  '''	Se utiliza para inicialializar uma nova instância da classe Dados.
  ''' </summary>
  ''' <remarks></remarks>
  Public Sub New()

    Dim sPath As System.Text.StringBuilder = New System.Text.StringBuilder(500)

    Try
      blnConexaoDireta = False

      ' Obtendo o caminho da DLL de Banco
      Dim strCaminho As String = ""
      Dim strCaminhoWin7 As String = ""
      Dim iRetorno As Integer

      'Indica a ultima conexão usada
      intIdConexao = 0

      'verificando se a pasta atual contém o ADA2000, caso tenha, a concrigurações serão usadas a partir do diretóitio APP
      If My.Application.Info.DirectoryPath.Trim.ToUpper.Contains("ADA2000") = False Then

        '*************************************************************************************
        'Esta alteração foi necessária devido regras de banco de dados do SQL Server 2012, que apera em gravar arquivos em diretorios do sistema

        'válida para Windows 7 e posteriores
        'verifica se o arquivo é válido, tenta gravar na nova pasta e trata o erro o proximo erro da sequencia, casoi esteja na pasta principal               

        Dim CriarPasta As Boolean = False

        Try

          'define onde será criada a pasta, para poder trabalhar com os arquivo e toda a segurança necessária 

          strCaminhoWin7 = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Adapta")

          If System.IO.Directory.Exists(strCaminhoWin7) = False Then
            System.IO.Directory.CreateDirectory(strCaminhoWin7)
          End If

          'define como padrão a pasta criada 
          If System.IO.File.Exists(strCaminhoWin7 & "\BancoDados.ini") Then
            strCaminho = strCaminhoWin7 & "\"
          Else
            CriarPasta = True
          End If

          'Apenas valida a permissão da pasta
          Dim DirSec As System.Security.AccessControl.DirectorySecurity

          DirSec = System.IO.Directory.GetAccessControl(strCaminho)

        Catch ex As Exception

          sa_glo_Componentes.NegLog.sbGravaLog("Banco de dados", ex)

          strCaminho = ""

        End Try

        'caso não for encontrada a pasta no app data, tenta no windir
        If strCaminho = "" Then
          If System.IO.File.Exists(System.Environment.GetEnvironmentVariable("WINDIR").Substring(0, 2) & "\Adapta\Config\BancoDados.ini") Then
            strCaminho = System.Environment.GetEnvironmentVariable("WINDIR").Substring(0, 2) & "\Adapta\Config\"
          End If
        End If

        'caso não for encontrada a pasta no windir, tenta o  C:\
        If strCaminho = "" Then
          If System.IO.File.Exists("C:\Adapta\Config\BancoDados.ini") Then
            strCaminho = "C:\Adapta\Config\"
          End If
        End If

        'caso não for encontrada a pasta no C:, tenta no caminho do aplcativo
        If strCaminho = "" Then
          If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\BancoDados.ini") Then
            strCaminho = My.Application.Info.DirectoryPath & "\"
          End If
        End If

        If strCaminho.Trim = "" Then

          strCaminho = fnCriaConfig()

        Else

          If CriarPasta = True Then

            If strCaminhoWin7.Trim <> "" Then

              System.IO.File.Copy(strCaminho & "\BancoDados.ini", strCaminhoWin7 & "\BancoDados.ini")

              strCaminho = strCaminhoWin7 & "\"

            End If

          End If

        End If

        If strCaminho.Trim = "" Then Throw New Exception("Arquivo de configuração (BancoDados.ini) não encontrado e a configuração não pode ser criada.")

        Try
          'Verificar se grava log de banco de dados, caso não encontre ou haja erro na leitura, assumo que é não
          iRetorno = GetPrivateProfileString("BANCO DE DADOS", "GravaLog", "", sPath, sPath.Capacity, strCaminho & "BancoDados.ini")
          sGravaLog = sPath.ToString
        Catch ex As Exception
          sGravaLog = "NAO"
        End Try

        ' Obtendo a senha
        iRetorno = GetPrivateProfileString("BANCO DE DADOS", "Senha", "", sPath, sPath.Capacity, strCaminho & "BancoDados.ini")
        sSenha = fnDescriptografa(Trim(sPath.ToString))

        ' Obtendo o usuário do banco
        iRetorno = GetPrivateProfileString("BANCO DE DADOS", "UsuarioBanco", "", sPath, sPath.Capacity, strCaminho & "BancoDados.ini")
        sUsuario = fnDescriptografa(Trim(sPath.ToString))

        ' Obtendo o banco
        iRetorno = GetPrivateProfileString("BANCO DE DADOS", "Banco", "", sPath, sPath.Capacity, strCaminho & "BancoDados.ini")
        sBanco = Trim(sPath.ToString)
        If sBanco = "" Then
          oRegistro = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\cyvenor\adapta\ini\")
          If Not oRegistro Is Nothing Then
            If Not oRegistro.GetValue("banco") Is Nothing Then
              sBanco = oRegistro.GetValue("banco")
              iRetorno = WritePrivateProfileString("BANCO DE DADOS", "Banco", sBanco, strCaminho & "BancoDados.ini")
            End If
          End If
          oRegistro = Nothing
        End If

        ' Obtendo o servidor
        iRetorno = GetPrivateProfileString("BANCO DE DADOS", "Servidor", "", sPath, sPath.Capacity, strCaminho & "BancoDados.ini")
        sServidor = Trim(sPath.ToString)
        If sServidor = "" Then
          oRegistro = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\cyvenor\adapta\ini\")
          If Not oRegistro Is Nothing Then
            If Not oRegistro.GetValue("servidor") Is Nothing Then
              sServidor = oRegistro.GetValue("servidor")
              iRetorno = WritePrivateProfileString("BANCO DE DADOS", "Servidor", sServidor, strCaminho & "BancoDados.ini")
            End If
          End If
          oRegistro = Nothing
        End If

        ' Obtendo o tipo de banco
        iRetorno = GetPrivateProfileString("ADAPTA", "TipoBanco", "", sPath, sPath.Capacity, strCaminho & "BancoDados.ini")
        iTipoBanco = Val(Trim(sPath.ToString))

      Else

        ' Obtendo o caminho da DLL de Banco
        If System.IO.File.Exists("..\..\tecno\comps\config\GPEBanco.ini") Then
          strCaminho = "..\..\tecno\comps\config\"
        End If

        If strCaminho = "" Then

          If System.IO.File.Exists(System.Environment.GetEnvironmentVariable("WINDIR").Substring(0, 2) & "\GPEBanco.ini") Then
            strCaminho = System.Environment.GetEnvironmentVariable("WINDIR").Substring(0, 2) & "\"
          End If

        End If

        If strCaminho = "" Then

          If System.IO.File.Exists("C:\GPEBanco.ini") Then
            strCaminho = "C:\"
          End If

        End If

        If strCaminho = "" Then Throw New Exception("Arquivo de configuração (GPEBanco.ini) não encontrado.")

        Try

          'Verificar se grava log de banco de dados, caso não encontre ou haja erro na leitura, assumo que é não
          iRetorno = GetPrivateProfileString("ADAPTA", "GravaLog", "", sPath, sPath.Capacity, strCaminho & "GPEBanco.ini")
          sGravaLog = sPath.ToString

        Catch ex As Exception
          sGravaLog = "NAO"
        End Try

        ' Obtendo a senha
        iRetorno = GetPrivateProfileString("ADAPTA", "secao", "", sPath, sPath.Capacity, strCaminho & "GPEBanco.ini")
        sSenha = Trim(sPath.ToString)

        ' Obtendo o usuário do banco
        iRetorno = GetPrivateProfileString("ADAPTA", "login", "", sPath, sPath.Capacity, strCaminho & "GPEBanco.ini")
        sUsuario = Trim(sPath.ToString)

        ' Obtendo o banco
        iRetorno = GetPrivateProfileString("ADAPTA", "Banco", "", sPath, sPath.Capacity, strCaminho & "GPEBanco.ini")
        sBanco = Trim(sPath.ToString)
        If sBanco = "" Then
          Throw New Exception("Configuração de banco não encontrada no GPEBanco.ini")
        End If

        ' Obtendo o servidor
        iRetorno = GetPrivateProfileString("ADAPTA", "servidor", "", sPath, sPath.Capacity, strCaminho & "GPEBanco.ini")
        sServidor = Trim(sPath.ToString)
        If sServidor = "" Then
          Throw New Exception("Configuração de servidor não encontrada no GPEBanco.ini")
        End If

        ' Obtendo o tipo de banco
        iRetorno = GetPrivateProfileString("ADAPTA", "TipoBanco", "0", sPath, sPath.Capacity, strCaminho & "GPEBanco.ini")
        iTipoBanco = Val(Trim(sPath.ToString))

      End If

      'Verifica se é para pesquisar a configuração no registry
      If sBanco.Trim = "" Or sServidor.Trim = "" Then

        'foi alterado para que crie as configurações caso não encontre um config, acho que usava o server directo antigamente, no caso dos LIS
        'ou seja aplicação nova, deve criar as configurações, ao inves de usa config global,
        'poderia até manter as confugurações, mas como o INI na pasta do usuário não mudo em uma maquina da Rede local ou não, mantive apenas o banco de dados, usuário e senha

        strCaminho = fnCriaConfig()

        ' Obtendo a senha
        iRetorno = GetPrivateProfileString("BANCO DE DADOS", "Senha", "", sPath, sPath.Capacity, strCaminho & "BancoDados.ini")
        sSenha = fnDescriptografa(Trim(sPath.ToString))

        ' Obtendo o usuário do banco
        iRetorno = GetPrivateProfileString("BANCO DE DADOS", "UsuarioBanco", "", sPath, sPath.Capacity, strCaminho & "BancoDados.ini")
        sUsuario = fnDescriptografa(Trim(sPath.ToString))

        ' Obtendo o banco
        iRetorno = GetPrivateProfileString("BANCO DE DADOS", "Banco", "", sPath, sPath.Capacity, strCaminho & "BancoDados.ini")
        sBanco = Trim(sPath.ToString)

        ' Obtendo o servidor
        iRetorno = GetPrivateProfileString("BANCO DE DADOS", "Servidor", "", sPath, sPath.Capacity, strCaminho & "BancoDados.ini")
        sServidor = Trim(sPath.ToString)

        If sBanco.Trim = "" Or sServidor.Trim = "" Then Throw New Exception("Configuração de banco de dados inválida.")

      End If

      ' Abrindo a conexão *****
      If iTipoBanco = enmTipoBanco.SqlServer Then
        SqlServer.fnAbreConexao(Me, IIf(sGravaLog.Trim.ToUpper = "SIM", True, False))
      ElseIf iTipoBanco = enmTipoBanco.MySql Then
        mySql.fnAbreConexao(Me)
      End If

    Catch exc1 As ExcecaoBancoDados

      If exc1.Codigo = enmCodigoExecao.Erro Or exc1.Codigo = enmCodigoExecao.ConexaoFechada Then
        NegLog.sbGravaLog("Banco de dados", "Erro na abertura do banco de dados, Servidor: " & sServidor & " Banco: " & sBanco & " ID: " & IdConexao, exc1.Mensagem, "BancoDeDados", "New", True, 0L)
      End If

      Throw exc1

    End Try

  End Sub

  ''' <summary>
  '''Utilizando quando há vários projetos menores que utilizam banco de dados, 
  '''mas que não estão referenciados pelo componente de dados definido ná camada de negócio (como é definido no ADA2000)
  ''' </summary>
  ''' <remarks>AO CRIAR UMA CONEXÃO PARA TESTE DE CONFIGURAÇÕES, LEMBRAR DE DAR CLOSE EM TODAS CONEXÃO</remarks>
  Public Sub New(ByVal p_strCaminho As String)

    Dim sPath As System.Text.StringBuilder = New System.Text.StringBuilder(500)

    Try
      blnConexaoDireta = False

      ' Obtendo o caminho da DLL de Banco
      Dim strCaminho As String = p_strCaminho
      Dim iRetorno As Integer

      'Indica a ultima conexão usada
      intIdConexao = 0

      If strCaminho.Trim = "" Then strCaminho = My.Application.Info.DirectoryPath.Trim

      If strCaminho.Trim.EndsWith("\") = False Then strCaminho = strCaminho & "\"

      If System.IO.File.Exists(strCaminho & "BancoDados.ini") Then
        strCaminho = strCaminho & "BancoDados.ini"
      Else
        If System.IO.Directory.GetDirectories(strCaminho).Count > 0 AndAlso System.IO.Directory.GetDirectories(strCaminho).ToList.Find(Function(Item) Item.Trim.ToUpper.Contains("CONFIG")) IsNot Nothing Then
          strCaminho = strCaminho & "config\"
          If System.IO.File.Exists(strCaminho & "BancoDados.ini") Then
            strCaminho = strCaminho & "BancoDados.ini"
          Else
            Throw New Exception("Arquivo de configuração não encontrado.")
          End If
        Else
          Throw New Exception("Arquivo de configuração não encontrado.")
        End If
      End If

      Try
        'Verificar se grava log de banco de dados, caso não encontre ou haja erro na leitura, assumo que é não
        iRetorno = GetPrivateProfileString("BANCO DE DADOS", "GravaLog", "", sPath, sPath.Capacity, strCaminho)
        sGravaLog = sPath.ToString

      Catch ex As Exception
        sGravaLog = "NAO"
      End Try

      ' Obtendo a senha
      iRetorno = GetPrivateProfileString("BANCO DE DADOS", "Senha", "", sPath, sPath.Capacity, strCaminho)
      sSenha = fnDescriptografa(Trim(sPath.ToString))

      ' Obtendo o usuário do banco
      iRetorno = GetPrivateProfileString("BANCO DE DADOS", "UsuarioBanco", "", sPath, sPath.Capacity, strCaminho)
      sUsuario = fnDescriptografa(Trim(sPath.ToString))

      ' Obtendo o banco
      iRetorno = GetPrivateProfileString("BANCO DE DADOS", "Banco", "", sPath, sPath.Capacity, strCaminho)
      sBanco = Trim(sPath.ToString)

      ' Obtendo o servidor
      iRetorno = GetPrivateProfileString("BANCO DE DADOS", "Servidor", "", sPath, sPath.Capacity, strCaminho)
      sServidor = Trim(sPath.ToString)

      ' Obtendo o tipo de banco
      iRetorno = GetPrivateProfileString("ADAPTA", "TipoBanco", "", sPath, sPath.Capacity, strCaminho)
      iTipoBanco = Val(Trim(sPath.ToString))

      'Verifica se a configuração de banco de dados é válida
      If sBanco.Trim = "" Or sServidor.Trim = "" Then Throw New Exception("Configuração de banco de dados inválida.")

      ' Abrindo a conexão *****
      If iTipoBanco = enmTipoBanco.SqlServer Then
        SqlServer.fnAbreConexao(Me, IIf(sGravaLog.Trim.ToUpper = "SIM", True, False))
      ElseIf iTipoBanco = enmTipoBanco.MySql Then
        mySql.fnAbreConexao(Me)
      ElseIf iTipoBanco = enmTipoBanco.Oracle Then
        Oracle.fnAbreConexao(Me, IIf(sGravaLog.Trim.ToUpper = "SIM", True, False))
      End If

    Catch exc1 As ExcecaoBancoDados

      If exc1.Codigo = enmCodigoExecao.Erro Or exc1.Codigo = enmCodigoExecao.ConexaoFechada Then
        NegLog.sbGravaLog("Banco de dados", "Erro na abertura do banco de dados, Servidor: " & sServidor & " Banco: " & sBanco & " ID: " & IdConexao, exc1.Mensagem, "BancoDeDados", "New", True, 0L)
      End If

      Throw exc1

    End Try

  End Sub

  ''' <summary>
  ''' Utilizando quando há vários projetos menores que utilizam banco de dados, 
  ''' mas que não estão referenciados pelo componente de dados definido ná camada de negócio (como é definido no ADA2000)
  ''' </summary>
  ''' <param name="p_sServidor">Servidor do banco de dados</param>
  ''' <param name="p_sBanco">Nome do banco de dados</param>
  ''' <param name="p_sUsuario">Usuário que terá acesso ao banco de dados</param>
  ''' <param name="p_sSenha">Senha do banco de dados</param>
  ''' <param name="p_iTipoBanco">Tipo de banco de dados: SqlServer, MySQL ou Oracle</param>
  ''' <remarks>AO CRIAR UMA CONEXÃO PARA TESTE DE CONFIGURAÇÕES, LEMBRAR DE DAR CLOSE EM TODAS CONEXÃO</remarks>
  Public Sub New(ByVal p_sServidor As String, ByVal p_sBanco As String, ByVal p_sUsuario As String, ByVal p_sSenha As String, ByVal p_iTipoBanco As enmTipoBanco)

    Try
      blnConexaoDireta = True

      ' Atribui as configurações recebidas
      sServidor = p_sServidor
      sBanco = p_sBanco
      sUsuario = p_sUsuario
      sSenha = p_sSenha
      iTipoBanco = p_iTipoBanco

      'Indica a ultima conexão usada
      intIdConexao = 0

      ' Abrindo a conexão *****
      If iTipoBanco = enmTipoBanco.SqlServer Then
        SqlServer.fnAbreConexao(Me, False)
      ElseIf iTipoBanco = enmTipoBanco.MySql Then
        mySql.fnAbreConexao(Me)
      ElseIf iTipoBanco = enmTipoBanco.Oracle Then
        Oracle.fnAbreConexao(Me, False)
      Else
        Throw New ExcecaoBancoDados(enmCodigoExecao.Erro, "Tipo de banco inválido")
      End If

    Catch exc1 As ExcecaoBancoDados

      If exc1.Codigo = enmCodigoExecao.Erro Or exc1.Codigo = enmCodigoExecao.ConexaoFechada Then
        NegLog.sbGravaLog("Banco de dados", "Erro na abertura do banco de dados, Servidor: " & sServidor & " Banco: " & sBanco & " ID: " & IdConexao, exc1.Mensagem, "BancoDeDados", "New", True, 0L)
      End If

      Throw exc1

    End Try

  End Sub

  ''' <summary>
  ''' Utilizando quando há vários projetos menores que utilizam banco de dados, 
  ''' mas que não estão referenciados pelo componente de dados definido ná camada de negócio (como é definido no ADA2000)
  ''' </summary>
  ''' <param name="p_sServidor">Servidor do banco de dados</param>
  ''' <param name="p_sBanco">Nome do banco de dados</param>
  ''' <param name="p_sUsuario">Usuário que terá acesso ao banco de dados</param>
  ''' <param name="p_sSenha">Senha do banco de dados</param>
  ''' <param name="p_iTipoBanco">Tipo de banco de dados: SqlServer, MySQL ou Oracle</param>
  ''' <param name="p_intIdConexao">Se utiliza para definir um ID para a conexão. Quando esta é identificada, é adicionada a uma lista ativa. Isto é util em conexões com Local Database do SQL e conexões por Thread.</param>
  ''' <remarks>
  ''' 	Com o uso threads, é necessário utilizar conexões identificadas, ou seja, deve utilizar este construtor.
  ''' 	Bancos como SqlCe e MySql, because eles utilizam conexões exclusivas fisicas a cada conexão é aberta. Isto Faz com que um instancia existente, não saiba que há uma nova thread ou instância aberta para atualizar os dados.
  ''' </remarks>
  Public Sub New(ByVal p_sServidor As String, ByVal p_sBanco As String, ByVal p_sUsuario As String, ByVal p_sSenha As String, ByVal p_iTipoBanco As enmTipoBanco, ByVal p_intIdConexao As Integer)

    Try
      blnConexaoDireta = True

      ' Atribui as configurações recebidas
      sServidor = p_sServidor
      sBanco = p_sBanco
      sUsuario = p_sUsuario
      sSenha = p_sSenha
      iTipoBanco = p_iTipoBanco
      intIdConexao = p_intIdConexao

      If IdConexao = 0 Then Throw New ExcecaoBancoDados(enmCodigoExecao.Erro, "Id da conexão deve ser maior que 0 para coenexões identificadas.")

      ' Abrindo a conexão *****
      If iTipoBanco = enmTipoBanco.SqlServer Then
        SqlServer.fnAbreConexao(Me, False)
      ElseIf iTipoBanco = enmTipoBanco.MySql Then
        mySql.fnAbreConexao(Me)
      ElseIf iTipoBanco = enmTipoBanco.Oracle Then
        Oracle.fnAbreConexao(Me, False)
      Else
        Throw New ExcecaoBancoDados(enmCodigoExecao.Erro, "Tipo de banco inválido")
      End If

    Catch exc1 As ExcecaoBancoDados

      If exc1.Codigo = enmCodigoExecao.Erro Or exc1.Codigo = enmCodigoExecao.ConexaoFechada Then
        NegLog.sbGravaLog("Banco de dados", "Erro na abertura do banco de dados, Servidor: " & sServidor & " Banco: " & sBanco & " ID: " & IdConexao, exc1.Mensagem, "BancoDeDados", "New", True, 0L)
      End If

      Throw exc1

    End Try

  End Sub

#End Region

#Region " Comandos "

#Region " fnExecutaComando "

  ''' <summary>
  ''' Executa um comando no banco de dados
  ''' </summary>
  ''' <param name="p_sql">Comando a ser executado</param>
  ''' <returns>DataSet</returns>
  ''' <remarks></remarks>
  Public Function fnExecutaComando(ByVal p_sql As String) As DataSet

    Dim objConexao As Iconexao

    Try
      objConexao = fnVerificaThread()

      If objConexao Is Nothing Then

        sbReOpen(objConexao)

      ElseIf objConexao.fnIsOpen() = False Then

        sbReOpen(objConexao)

      End If

      Return objConexao.fnExecutaComando(p_sql)

    Catch exc1 As ExcecaoBancoDados

      If exc1.Codigo = enmCodigoExecao.Erro Or exc1.Codigo = enmCodigoExecao.ConexaoFechada Then
        NegLog.sbGravaLog("Banco de dados", "Erro na execução do comando: " & p_sql & " (Servidor: " & sServidor & " Banco: " & sBanco & " ID: " & IdConexao & ")", exc1.Mensagem, "BancoDeDados", "fnExecutaComando", True, 0L)
      End If

      Throw exc1

    End Try

  End Function

  ''' <summary>
  ''' Executa um comando no banco de dados
  ''' </summary>
  ''' <param name="p_sql">Comando a ser executado</param>
  ''' <param name="p_iTimeOut">TimeOut em segundos a ser aguardado por uma resposta do servidor</param>
  ''' <returns>DataSet</returns>
  ''' <remarks></remarks>
  Public Function fnExecutaComando(ByVal p_sql As String, ByVal p_iTimeOut As Integer) As DataSet

    Dim objConexao As Iconexao

    Try
      objConexao = fnVerificaThread()

      If objConexao Is Nothing Then

        sbReOpen(objConexao)

      ElseIf objConexao.fnIsOpen() = False Then

        sbReOpen(objConexao)

      End If

      Return objConexao.fnExecutaComando(p_sql, p_iTimeOut)

    Catch exc1 As ExcecaoBancoDados

      If exc1.Codigo = enmCodigoExecao.Erro Or exc1.Codigo = enmCodigoExecao.ConexaoFechada Then
        NegLog.sbGravaLog("Banco de dados", "Erro na execução do comando: " & p_sql & " (Servidor: " & sServidor & " Banco: " & sBanco & " ID: " & IdConexao & ")", exc1.Mensagem, "BancoDeDados", "fnExecutaComando", True, 0L)
      End If

      Throw exc1

    End Try

  End Function

  ''' <summary>
  ''' Executa um comando no banco de dados
  ''' </summary>
  ''' <param name="p_sql">Comando a ser executado</param>
  ''' <param name="p_blnUtilizaTransacao">Indica se o comando utilizará transação</param>
  ''' <returns>DataSet</returns>
  ''' <remarks></remarks>
  Public Function fnExecutaComando(ByVal p_sql As String, ByVal p_blnUtilizaTransacao As Boolean) As DataSet

    Dim objConexao As Iconexao

    Try
      objConexao = fnVerificaThread()

      If objConexao Is Nothing Then

        sbReOpen(objConexao)

      ElseIf objConexao.fnIsOpen() = False Then

        sbReOpen(objConexao)

      End If

      Return objConexao.fnExecutaComando(p_sql, p_blnUtilizaTransacao)

    Catch exc1 As ExcecaoBancoDados

      If exc1.Codigo = enmCodigoExecao.Erro Or exc1.Codigo = enmCodigoExecao.ConexaoFechada Then
        NegLog.sbGravaLog("Banco de dados", "Erro na execução do comando: " & p_sql & " (Servidor: " & sServidor & " Banco: " & sBanco & " ID: " & IdConexao & ")", exc1.Mensagem, "BancoDeDados", "fnExecutaComando", True, 0L)
      End If

      Throw exc1

    End Try

  End Function

  ''' <summary>
  ''' Executa um comando no banco de dados
  ''' </summary>
  ''' <param name="p_sql">Comando a ser executado</param>
  ''' <param name="p_objParametros">Coleção de paramentros a serem passados em um SQL</param>
  ''' <returns>DataSet</returns>
  ''' <remarks>Em SQL, os parâmetros iniciam por "@", por exemplo: "@nome", é sem aspas no comando.</remarks>
  Public Function fnExecutaComando(ByVal p_sql As String, ByVal p_objParametros As List(Of clsParametrosDados)) As DataSet

    Dim objConexao As Iconexao

    Try
      objConexao = fnVerificaThread()

      If objConexao Is Nothing Then

        sbReOpen(objConexao)

      ElseIf objConexao.fnIsOpen() = False Then

        sbReOpen(objConexao)

      End If

      Return objConexao.fnExecutaComando(p_sql, p_objParametros)

    Catch exc1 As ExcecaoBancoDados

      If exc1.Codigo = enmCodigoExecao.Erro Or exc1.Codigo = enmCodigoExecao.ConexaoFechada Then
        NegLog.sbGravaLog("Banco de dados", "Erro na execução do comando: " & p_sql & " (Servidor: " & sServidor & " Banco: " & sBanco & " ID: " & IdConexao & ")", exc1.Mensagem, "BancoDeDados", "fnExecutaComando", True, 0L)
      End If

      Throw exc1

    End Try

  End Function

  ''' <summary>
  ''' Executa um comando no banco de dados
  ''' </summary>
  ''' <param name="p_sql">Comando a ser executado</param>
  ''' <param name="p_objParametros">Coleção de paramentros a serem passados em um SQL</param>
  ''' <returns>DataSet</returns>
  ''' <remarks>Em SQL, os parâmetros iniciam por "@", por exemplo: "@nome", é sem aspas no comando.</remarks>
  Public Function fnExecutaComando(ByVal p_sql As String, ByVal p_objParametros As Dictionary(Of String, Object)) As DataSet
    Return fnExecutaComando(p_sql, p_objParametros.Select(Function(item As KeyValuePair(Of String, Object)) New clsParametrosDados(item.Key, item.Value)).ToList)
  End Function


  ''' <summary>
  ''' Executa um comando no banco de dados
  ''' </summary>
  ''' <param name="p_sql">Comando a ser executado</param>
  ''' <param name="p_iTimeOut">TimeOut em segundos a ser aguardado por uma resposta do servidor</param>
  ''' <param name="p_objParametros">Coleção de paramentros a serem passados em um SQL</param>
  ''' <returns>DataSet</returns>
  ''' <remarks>Em SQL, os parâmetros iniciam por "@", por exemplo: "@nome", é sem aspas no comando.</remarks>
  Public Function fnExecutaComando(ByVal p_sql As String, ByVal p_iTimeOut As Integer, ByVal p_objParametros As List(Of clsParametrosDados)) As DataSet

    Dim objConexao As Iconexao

    Try
      objConexao = fnVerificaThread()

      If objConexao Is Nothing Then

        sbReOpen(objConexao)

      ElseIf objConexao.fnIsOpen() = False Then

        sbReOpen(objConexao)

      End If

      Return objConexao.fnExecutaComando(p_sql, p_iTimeOut, p_objParametros)

    Catch exc1 As ExcecaoBancoDados

      If exc1.Codigo = enmCodigoExecao.Erro Or exc1.Codigo = enmCodigoExecao.ConexaoFechada Then
        NegLog.sbGravaLog("Banco de dados", "Erro na execução do comando: " & p_sql & " (Servidor: " & sServidor & " Banco: " & sBanco & " ID: " & IdConexao & ")", exc1.Mensagem, "BancoDeDados", "fnExecutaComando", True, 0L)
      End If

      Throw exc1

    End Try

  End Function

  ''' <summary>
  ''' Executa um comando no banco de dados
  ''' </summary>
  ''' <param name="p_sql">Comando a ser executado</param>
  ''' <param name="p_iTimeOut">TimeOut em segundos a ser aguardado por uma resposta do servidor</param>
  ''' <param name="p_objParametros">Coleção de paramentros a serem passados em um SQL</param>
  ''' <returns>DataSet</returns>
  ''' <remarks>Em SQL, os parâmetros iniciam por "@", por exemplo: "@nome", é sem aspas no comando.</remarks>
  Public Function fnExecutaComando(ByVal p_sql As String, ByVal p_iTimeOut As Integer, ByVal p_objParametros As Dictionary(Of String, Object)) As DataSet
    Return fnExecutaComando(p_sql, p_iTimeOut, p_objParametros.Select(Function(item As KeyValuePair(Of String, Object)) New clsParametrosDados(item.Key, item.Value)).ToList)
  End Function

#Region "Generic"

  ''' <summary>
  ''' Executa um comando no banco de dados, convertendo para a T( Tipo definido no parâmetro ) as linhas, caso composto de oresultado contenha apenas 1 coluna, retorna o valor.
  ''' </summary>
  ''' <typeparam name="T">Tipo a ser convertido</typeparam>
  ''' <param name="p_sql">Comando a ser executado</param>
  ''' <returns>List(Of T)</returns>
  ''' <remarks></remarks>
  Public Function fnExecutaComando(Of T)(ByVal p_sql As String) As List(Of T)
    Return Convert(Of T)(fnExecutaComando(p_sql))
  End Function

  ''' <summary>
  ''' Executa um comando no banco de dados, convertendo para a T( Tipo definido no parâmetro ) as linhas, caso composto de oresultado contenha apenas 1 coluna, retorna o valor.
  ''' </summary>
  ''' <typeparam name="T">Tipo a ser convertido</typeparam>
  ''' <param name="p_sql">Comando a ser executado</param>
  ''' <param name="p_iTimeOut">TimeOut em segundos a ser aguardado por uma resposta do servidor</param>
  ''' <returns>List(Of T)</returns>
  ''' <remarks></remarks>
  Public Function fnExecutaComando(Of T)(ByVal p_sql As String, ByVal p_iTimeOut As Integer) As List(Of T)
    Return Convert(Of T)(fnExecutaComando(p_sql, p_iTimeOut))
  End Function

  ''' <summary>
  ''' Executa um comando no banco de dados, convertendo para a T( Tipo definido no parâmetro ) as linhas, caso composto de oresultado contenha apenas 1 coluna, retorna o valor.
  ''' </summary>
  ''' <typeparam name="T">Tipo a ser convertido</typeparam>
  ''' <param name="p_sql">Comando a ser executado</param>
  ''' <param name="p_blnUtilizaTransacao">Indica se o comando utilizará transação</param>
  ''' <returns>List(Of T)</returns>
  ''' <remarks></remarks>
  Public Function fnExecutaComando(Of T)(ByVal p_sql As String, ByVal p_blnUtilizaTransacao As Boolean) As List(Of T)
    Return Convert(Of T)(fnExecutaComando(p_sql, p_blnUtilizaTransacao))
  End Function

  ''' <summary>
  ''' Executa um comando no banco de dados, convertendo para a T( Tipo definido no parâmetro ) as linhas, caso composto de oresultado contenha apenas 1 coluna, retorna o valor.
  ''' </summary>
  ''' <typeparam name="T">Tipo a ser convertido</typeparam>
  ''' <param name="p_sql">Comando a ser executado</param>
  ''' <param name="p_objParametros">Coleção de paramentros a serem passados em um SQL</param>
  ''' <returns>List(Of T)</returns>
  ''' <remarks>Em SQL, os parâmetros iniciam por "@", por exemplo: "@nome", é sem aspas no comando.</remarks>
  Public Function fnExecutaComando(Of T)(ByVal p_sql As String, ByVal p_objParametros As List(Of clsParametrosDados)) As List(Of T)
    Return Convert(Of T)(fnExecutaComando(p_sql, p_objParametros))
  End Function


  ''' <summary>
  ''' Executa um comando no banco de dados, convertendo para a T( Tipo definido no parâmetro ) as linhas, caso composto de oresultado contenha apenas 1 coluna, retorna o valor.
  ''' </summary>
  ''' <typeparam name="T">Tipo a ser convertido</typeparam>
  ''' <param name="p_sql">Comando a ser executado</param>
  ''' <param name="p_objParametros">Coleção de paramentros a serem passados em um SQL</param>
  ''' <returns>List(Of T)</returns>
  ''' <remarks>Em SQL, os parâmetros iniciam por "@", por exemplo: "@nome", é sem aspas no comando.</remarks>
  Public Function fnExecutaComando(Of T)(ByVal p_sql As String, ByVal p_objParametros As Dictionary(Of String, Object)) As List(Of T)
    Return Convert(Of T)(fnExecutaComando(p_sql, p_objParametros))
  End Function

  ''' <summary>
  ''' Executa um comando no banco de dados, convertendo para a T( Tipo definido no parâmetro ) as linhas, caso composto de oresultado contenha apenas 1 coluna, retorna o valor.
  ''' </summary>
  ''' <typeparam name="T">Tipo a ser convertido</typeparam>
  ''' <param name="p_sql">Comando a ser executado</param>
  ''' <param name="p_iTimeOut">TimeOut em segundos a ser aguardado por uma resposta do servidor</param>
  ''' <param name="p_objParametros">Coleção de paramentros a serem passados em um SQL</param>
  ''' <returns>List(Of T)</returns>
  ''' <remarks>Em SQL, os parâmetros iniciam por "@", por exemplo: "@nome", é sem aspas no comando.</remarks>
  Public Function fnExecutaComando(Of T)(ByVal p_sql As String, ByVal p_iTimeOut As Integer, ByVal p_objParametros As List(Of clsParametrosDados)) As List(Of T)
    Return Convert(Of T)(fnExecutaComando(p_sql, p_iTimeOut, p_objParametros))
  End Function

  ''' <summary>
  ''' Executa um comando no banco de dados, convertendo para a T( Tipo definido no parâmetro ) as linhas, caso composto de oresultado contenha apenas 1 coluna, retorna o valor.
  ''' </summary>
  ''' <typeparam name="T">Tipo a ser convertido</typeparam>
  ''' <param name="p_sql">Comando a ser executado</param>
  ''' <param name="p_iTimeOut">TimeOut em segundos a ser aguardado por uma resposta do servidor</param>
  ''' <param name="p_objParametros">Coleção de paramentros a serem passados em um SQL</param>
  ''' <returns>List(Of T)</returns>
  ''' <remarks>Em SQL, os parâmetros iniciam por "@", por exemplo: "@nome", é sem aspas no comando.</remarks>
  Public Function fnExecutaComando(Of T)(ByVal p_sql As String, ByVal p_iTimeOut As Integer, ByVal p_objParametros As Dictionary(Of String, Object)) As List(Of T)
    Return Convert(Of T)(fnExecutaComando(p_sql, p_iTimeOut, p_objParametros))
  End Function

  Private Function Convert(Of T)(ByVal objauxDataSet As DataSet) As List(Of T)
    Try
      Dim objauxLista As New List(Of T)

      Dim tipoDoParametro As Type = GetType(T)
      Dim props As List(Of Reflection.PropertyInfo) = tipoDoParametro.GetProperties.ToList

      Dim construtor As Reflection.ConstructorInfo = tipoDoParametro.GetConstructor(New System.Type() {})

      For Each objauxLinhas As DataRow In objauxDataSet.Tables(0).Rows
        If props IsNot Nothing AndAlso props.Count > 0 AndAlso construtor IsNot Nothing Then
          Dim item As T = construtor.Invoke(New Object() {})
          For Each prop In props
            Try
              prop.SetValue(item, objauxLinhas(GetColumnName(prop)))
            Catch ex As Exception
              Try
                If prop.PropertyType Is GetType(Xml.Linq.XDocument) Then
                  prop.SetValue(item, Xml.Linq.XDocument.Parse(objauxLinhas(GetColumnName(prop))))
                ElseIf prop.PropertyType Is GetType(Double) Then
                  prop.SetValue(item, CDbl(objauxLinhas(GetColumnName(prop))))
                ElseIf prop.PropertyType Is GetType(Single) Then
                  prop.SetValue(item, CSng(objauxLinhas(GetColumnName(prop))))
                ElseIf prop.PropertyType Is GetType(Long) Then
                  prop.SetValue(item, CLng(objauxLinhas(GetColumnName(prop))))
                ElseIf prop.PropertyType Is GetType(Boolean) Then
                  prop.SetValue(item, CBool(objauxLinhas(GetColumnName(prop))))
                ElseIf objauxLinhas(GetColumnName(prop)).GetType Is GetType(Long) And prop.PropertyType IsNot GetType(Long) Then
                  prop.SetValue(item, CInt(objauxLinhas(GetColumnName(prop))))
                Else
                  prop.SetValue(item, CStr(objauxLinhas(GetColumnName(prop))))
                End If
              Catch
              End Try
            End Try
          Next
          objauxLista.Add(item)
        Else
          objauxLista.Add(objauxLinhas(0))
        End If
      Next
      Return objauxLista
    Catch EEx As ExcecaoBancoDados
      Throw
    Catch ex As Exception
      Throw New ExcecaoBancoDados(ex)
    End Try
  End Function

  Private Function GetColumnName(ByVal prop As Reflection.PropertyInfo) As String
    Dim strNome As String = ""
    If prop.GetCustomAttributes(GetType(Coluna), True).Any Then
      strNome = DirectCast(prop.GetCustomAttributes(GetType(Coluna), True)(0), Coluna).Name
    Else
      strNome = prop.Name
    End If
    Return strNome
  End Function
#End Region
#End Region

#Region " sbExecutaComando "

  ''' <summary>
  ''' Executa um comando no banco de dados
  ''' </summary>
  ''' <param name="p_sql">Comando a ser executado</param>
  ''' <remarks></remarks>
  Public Sub sbExecutaComando(ByVal p_sql As String)

    Dim objConexao As Iconexao

    Try
      objConexao = fnVerificaThread()

      If objConexao Is Nothing Then

        sbReOpen(objConexao)

      ElseIf objConexao.fnIsOpen() = False Then

        sbReOpen(objConexao)

      End If

      objConexao.sbExecutaComando(p_sql)

    Catch exc1 As ExcecaoBancoDados

      If exc1.Codigo = enmCodigoExecao.Erro Or exc1.Codigo = enmCodigoExecao.ConexaoFechada Then
        NegLog.sbGravaLog("Banco de dados", "Erro na execução do comando: " & p_sql & " (Servidor: " & sServidor & " Banco: " & sBanco & " ID: " & IdConexao & ")", exc1.Mensagem, "BancoDeDados", "sbExecutaComando", True, 0L)
      End If

      Throw exc1

    End Try

  End Sub

  ''' <summary>
  ''' Executa um comando no banco de dados
  ''' </summary>
  ''' <param name="p_sql">Comando a ser executado</param>
  ''' <param name="p_bUtilizaTransacao">Indica se o comando utilizará transação</param>
  ''' <remarks></remarks>
  Public Sub sbExecutaComando(ByVal p_sql As String, ByVal p_bUtilizaTransacao As Boolean)

    Dim objConexao As Iconexao

    Try
      objConexao = fnVerificaThread()

      If objConexao Is Nothing Then

        sbReOpen(objConexao)

      ElseIf objConexao.fnIsOpen() = False Then

        sbReOpen(objConexao)

      End If

      objConexao.sbExecutaComando(p_sql, p_bUtilizaTransacao)

    Catch exc1 As ExcecaoBancoDados

      If exc1.Codigo = enmCodigoExecao.Erro Or exc1.Codigo = enmCodigoExecao.ConexaoFechada Then
        NegLog.sbGravaLog("Banco de dados", "Erro na execução do comando: " & p_sql & " (Servidor: " & sServidor & " Banco: " & sBanco & " ID: " & IdConexao & ")", exc1.Mensagem, "BancoDeDados", "sbExecutaComando", True, 0L)
      End If

      Throw exc1

    End Try

  End Sub

  ''' <summary>
  ''' Executa um comando no banco de dados
  ''' </summary>
  ''' <param name="p_sql">Comando a ser executado</param>
  ''' <param name="p_iTimeOut">TimeOut em segundos a ser aguardado por uma resposta do servidor</param>
  ''' <remarks></remarks>
  Public Sub sbExecutaComando(ByVal p_sql As String, ByVal p_iTimeOut As Integer)

    Dim objConexao As Iconexao

    Try
      objConexao = fnVerificaThread()

      If objConexao Is Nothing Then

        sbReOpen(objConexao)

      ElseIf objConexao.fnIsOpen() = False Then

        sbReOpen(objConexao)

      End If

      objConexao.sbExecutaComando(p_sql, p_iTimeOut)

    Catch exc1 As ExcecaoBancoDados

      If exc1.Codigo = enmCodigoExecao.Erro Or exc1.Codigo = enmCodigoExecao.ConexaoFechada Then
        NegLog.sbGravaLog("Banco de dados", "Erro na execução do comando: " & p_sql & " (Servidor: " & sServidor & " Banco: " & sBanco & " ID: " & IdConexao & ")", exc1.Mensagem, "BancoDeDados", "sbExecutaComando", True, 0L)
      End If

      Throw exc1

    End Try

  End Sub

  ''' <summary>
  ''' Executa um comando no banco de dados
  ''' </summary>
  ''' <param name="p_sql">Comando a ser executado</param>
  ''' <param name="p_objParametros">Coleção de paramentros a serem passados em um SQL</param>
  ''' <remarks>Em SQL, os parâmetros iniciam por "@", por exemplo: "@nome", é sem aspas no comando.</remarks>
  Public Sub sbExecutaComando(ByVal p_sql As String, ByVal p_objParametros As List(Of clsParametrosDados))

    Dim objConexao As Iconexao

    Try
      objConexao = fnVerificaThread()

      If objConexao Is Nothing Then

        sbReOpen(objConexao)

      ElseIf objConexao.fnIsOpen() = False Then

        sbReOpen(objConexao)

      End If

      objConexao.sbExecutaComando(p_sql, p_objParametros)

    Catch exc1 As ExcecaoBancoDados

      If exc1.Codigo = enmCodigoExecao.Erro Or exc1.Codigo = enmCodigoExecao.ConexaoFechada Then
        NegLog.sbGravaLog("Banco de dados", "Erro na execução do comando: " & p_sql & " (Servidor: " & sServidor & " Banco: " & sBanco & " ID: " & IdConexao & ")", exc1.Mensagem, "BancoDeDados", "sbExecutaComando", True, 0L)
      End If

      Throw exc1

    End Try

  End Sub

  ''' <summary>
  ''' Executa um comando no banco de dados
  ''' </summary>
  ''' <param name="p_sql">Comando a ser executado</param>
  ''' <param name="p_objParametros">Coleção de paramentros a serem passados em um SQL</param>
  ''' <remarks>Em SQL, os parâmetros iniciam por "@", por exemplo: "@nome", é sem aspas no comando.</remarks>
  Public Sub sbExecutaComando(ByVal p_sql As String, ByVal p_objParametros As Dictionary(Of String, Object))
    sbExecutaComando(p_sql, p_objParametros.Select(Function(item As KeyValuePair(Of String, Object)) New clsParametrosDados(item.Key, item.Value)).ToList)
  End Sub

  ''' <summary>
  ''' Executa um comando no banco de dados
  ''' </summary>
  ''' <param name="p_sql">Comando a ser executado</param>
  ''' <param name="p_bUtilizaTransacao">Indica se o comando utilizará transação</param>
  ''' <param name="p_objParametros">Coleção de paramentros a serem passados em um SQL</param>
  ''' <remarks>Em SQL, os parâmetros iniciam por "@", por exemplo: "@nome", é sem aspas no comando.</remarks>
  Public Sub sbExecutaComando(ByVal p_sql As String, ByVal p_bUtilizaTransacao As Boolean, ByVal p_objParametros As List(Of clsParametrosDados))

    Dim objConexao As Iconexao

    Try
      objConexao = fnVerificaThread()

      If objConexao Is Nothing Then

        sbReOpen(objConexao)

      ElseIf objConexao.fnIsOpen() = False Then

        sbReOpen(objConexao)

      End If

      objConexao.sbExecutaComando(p_sql, p_bUtilizaTransacao, p_objParametros)

    Catch exc1 As ExcecaoBancoDados

      If exc1.Codigo = enmCodigoExecao.Erro Or exc1.Codigo = enmCodigoExecao.ConexaoFechada Then
        NegLog.sbGravaLog("Banco de dados", "Erro na execução do comando: " & p_sql & " (Servidor: " & sServidor & " Banco: " & sBanco & " ID: " & IdConexao & ")", exc1.Mensagem, "BancoDeDados", "sbExecutaComando", True, 0L)
      End If

      Throw exc1

    End Try

  End Sub

  ''' <summary>
  ''' Executa um comando no banco de dados
  ''' </summary>
  ''' <param name="p_sql">Comando a ser executado</param>
  ''' <param name="p_bUtilizaTransacao">Indica se o comando utilizará transação</param>
  ''' <param name="p_objParametros">Coleção de paramentros a serem passados em um SQL</param>
  ''' <remarks>Em SQL, os parâmetros iniciam por "@", por exemplo: "@nome", é sem aspas no comando.</remarks>
  Public Sub sbExecutaComando(ByVal p_sql As String, ByVal p_bUtilizaTransacao As Boolean, ByVal p_objParametros As Dictionary(Of String, Object))
    sbExecutaComando(p_sql, p_bUtilizaTransacao, p_objParametros.Select(Function(item As KeyValuePair(Of String, Object)) New clsParametrosDados(item.Key, item.Value)).ToList)
  End Sub


  ''' <summary>
  ''' Executa um comando no banco de dados
  ''' </summary>
  ''' <param name="p_sql">Comando a ser executado</param>
  ''' <param name="p_iTimeOut">TimeOut em segundos a ser aguardado por uma resposta do servidor</param>
  ''' <param name="p_objParametros">Coleção de paramentros a serem passados em um SQL</param>
  ''' <remarks>Em SQL, os parâmetros iniciam por "@", por exemplo: "@nome", é sem aspas no comando.</remarks>
  Public Sub sbExecutaComando(ByVal p_sql As String, ByVal p_iTimeOut As Integer, ByVal p_objParametros As List(Of clsParametrosDados))

    Dim objConexao As Iconexao

    Try
      objConexao = fnVerificaThread()

      If objConexao Is Nothing Then

        sbReOpen(objConexao)

      ElseIf objConexao.fnIsOpen() = False Then

        sbReOpen(objConexao)

      End If

      objConexao.sbExecutaComando(p_sql, p_iTimeOut, p_objParametros)

    Catch exc1 As ExcecaoBancoDados

      If exc1.Codigo = enmCodigoExecao.Erro Or exc1.Codigo = enmCodigoExecao.ConexaoFechada Then
        NegLog.sbGravaLog("Banco de dados", "Erro na execução do comando: " & p_sql & " (Servidor: " & sServidor & " Banco: " & sBanco & " ID: " & IdConexao & ")", exc1.Mensagem, "BancoDeDados", "sbExecutaComando", True, 0L)
      End If

      Throw exc1

    End Try

  End Sub

  ''' <summary>
  ''' Executa um comando no banco de dados
  ''' </summary>
  ''' <param name="p_sql">Comando a ser executado</param>
  ''' <param name="p_iTimeOut">TimeOut em segundos a ser aguardado por uma resposta do servidor</param>
  ''' <param name="p_objParametros">Coleção de paramentros a serem passados em um SQL</param>
  ''' <remarks>Em SQL, os parâmetros iniciam por "@", por exemplo: "@nome", é sem aspas no comando.</remarks>
  Public Sub sbExecutaComando(ByVal p_sql As String, ByVal p_iTimeOut As Integer, ByVal p_objParametros As Dictionary(Of String, Object))
    sbExecutaComando(p_sql, p_iTimeOut, p_objParametros.Select(Function(item As KeyValuePair(Of String, Object)) New clsParametrosDados(item.Key, item.Value)).ToList)
  End Sub

#End Region

#Region " Transações "

  ''' <summary>
  ''' Faz um begin
  ''' </summary>
  ''' <remarks></remarks>
  Public Sub sbFazBegin()

    Dim objConexao As Iconexao

    Try
      objConexao = fnVerificaThread()
      objConexao.sbFazBegin()

    Catch exc1 As ExcecaoBancoDados

      Throw exc1

    End Try

  End Sub

  ''' <summary>
  ''' Faz um commit
  ''' </summary>
  ''' <remarks></remarks>
  Public Sub sbFazCommit()

    Dim objConexao As Iconexao

    Try
      objConexao = fnVerificaThread()
      objConexao.sbFazCommit()

    Catch exc1 As ExcecaoBancoDados

      Throw exc1

    End Try

  End Sub

  ''' <summary>
  ''' Faz um rollback
  ''' </summary>
  ''' <remarks></remarks>
  Public Sub sbFazRollback()

    Dim objConexao As Iconexao

    Try
      objConexao = fnVerificaThread()
      objConexao.sbFazRollback()

    Catch exc1 As ExcecaoBancoDados

      Throw exc1

    End Try

  End Sub

#End Region

  ''' <summary>
  ''' Fecha a conexão com o banco de dados
  ''' </summary>
  ''' <remarks></remarks>
  Public Sub sbFechaBanco()

    Dim objConexao As Iconexao
    Try
      objConexao = fnVerificaThread()
      objConexao.sbFechaBanco()

    Catch exc1 As ExcecaoBancoDados

      Throw exc1

    End Try

  End Sub

#End Region

#Region " fnDescriptografa "

  ''' <summary>
  '''   Faz a descriptografia dos dados de entrada
  ''' </summary>
  ''' <param name="p_sDadosEntrada">Dados de entrada a serem descritografados</param>
  ''' <returns>Descriptografado</returns>
  ''' <remarks></remarks>
  Private Function fnDescriptografa(ByVal p_sDadosEntrada As String) As String

    Try

      Dim intContador As Integer      ' Contrador
      Dim sLetra As String            ' Letra de cada caractere
      Dim blnFinalizar As Boolean     ' Boolean para finalizar o Loop
      Dim sRetorno As String = ""

      Dim intTamanho As Integer = Len(Trim(p_sDadosEntrada))

      ' Faz a descriptografia

      For intContador = 1 To intTamanho

        sLetra = Mid(Trim(p_sDadosEntrada), intContador, 1)
        blnFinalizar = False

        sRetorno = sRetorno & Chr(Asc(sLetra) - intContador * 4)
      Next

      ' Retorna o dado descriptografado

      Return sRetorno

    Catch exc As Exception

      Throw New ExcecaoBancoDados(exc)

    End Try

  End Function

  ''' <summary>
  ''' 	Um dos Métodos de criptografia.
  ''' </summary>
  ''' <param name="SenhaEnt"></param>
  ''' <returns>
  '''   <see cref="System.String" />
  ''' </returns>
  ''' <remarks></remarks>
  Private Shared Function fnCriptografa(ByVal SenhaEnt As String) As String

    Dim intContador As Integer      ' Contrador
    Dim sLetra As String            ' Letra de cada caractere
    Dim blnfinaliza As Boolean      ' Boolean para finalizar o Loop
    Dim sRetorno As String = ""

    Dim intTamanho As Integer

    Try

      intTamanho = Len(Trim(SenhaEnt))

      ' Faz a criptografia
      For intContador = 1 To intTamanho

        sLetra = Mid(Trim(SenhaEnt), intContador, 1)
        blnfinaliza = False

        sRetorno = sRetorno & Chr(intContador * 4 + Asc(sLetra))

      Next

    Catch exc As Exception

      NegLog.sbGravaLog("", exc)

    End Try

    Return sRetorno

  End Function

#End Region

#Region " Métodos compartilhados "

  ''' <summary>
  ''' Se utiliza para retornar o ID da ultima conexão aberta.
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Shared Function fnUltimaConexao() As Integer

    Try
      Return SqlServer.fnUltimaConexao()

    Catch ex As Exception

      Throw ex

    End Try

  End Function

  ''' <summary>
  ''' UltimaConexao
  ''' </summary>
  ''' <returns>Int32</returns>
  Public Shared Function fnUltimaConexaoMySql() As Integer

    Try
      Return mySql.fnUltimaConexao()

    Catch ex As Exception

      Throw ex

    End Try

  End Function

  ''' <summary>
  ''' Este método fecha todas as Thread, Subs ou Façes de uma thread
  ''' </summary>
  ''' <param name="p_strIdConexao">Identificação da conexão a ser encerrada</param>
  ''' <param name="p_blnAutoFechar">Indica se deve fechar a conexão pai.</param>
  Public Shared Sub sbLimpaSubConexoes(ByVal p_strIdConexao As String, ByVal p_blnAutoFechar As Boolean)

    Try
      SqlServer.sbLimpaSubConexoes(p_strIdConexao, p_blnAutoFechar)
      mySql.sbLimpaSubConexoes(p_strIdConexao, p_blnAutoFechar)

    Catch ex As Exception

      Throw ex

    End Try

  End Sub

  Public Shared Function fnPrimeiroIdLivre() As Integer

    Try
      Return SqlServer.fnPrimeiroIdLivre()

    Catch ex As Exception

      Throw ex

    End Try

  End Function

  Public Shared Function fnPrimeiroIdLivreMySql() As Integer

    Try
      Return mySql.fnPrimeiroIdLivre()

    Catch ex As Exception

      Throw ex

    End Try

  End Function

  Public Shared Function fnVerificaConexao(ByVal p_intIdConexao As Integer) As Boolean

    Try
      Return SqlServer.fnVerificaConexao(p_intIdConexao)

    Catch ex As Exception

      Throw ex

    End Try

  End Function

  Public Shared Function fnVerificaConexaoMySql(ByVal p_intIdConexao As Integer) As Boolean

    Try
      Return mySql.fnVerificaConexao(p_intIdConexao)

    Catch ex As Exception

      Throw ex

    End Try

  End Function

  Public Shared Function fnRetornaConexao(ByVal p_intIdConexao As Integer) As SqlServer

    Try
      Return SqlServer.fnRetornaConexao(p_intIdConexao)

    Catch ex As Exception

      Throw ex

    End Try

  End Function

  Public Shared Function fnRetornaConexaoMySql(ByVal p_intIdConexao As Integer) As mySql

    Try
      Return mySql.fnRetornaConexao(p_intIdConexao)

    Catch ex As Exception

      Throw ex

    End Try

  End Function


  Private Function fnCriaConfig() As String

    Dim strCaminho As String

    Try

      strCaminho = ""

      Dim sw As IO.StreamWriter
      Dim strServidor As String
      Dim strBanco As String

      Try

        'define onde será criada a pasta, para poder trabalhar com os arquivo e toda a segurança necessária 

        strCaminho = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Adapta")

        If System.IO.Directory.Exists(strCaminho) = False Then
          System.IO.Directory.CreateDirectory(strCaminho)
        End If

        strCaminho = strCaminho & "\"

      Catch ex As Exception

        If System.IO.Directory.Exists(System.Environment.GetEnvironmentVariable("WINDIR").Substring(0, 2) & "\Adapta\") Then

          If System.IO.Directory.Exists(System.Environment.GetEnvironmentVariable("WINDIR").Substring(0, 2) & "\Adapta\Config") = False Then
            System.IO.Directory.CreateDirectory(System.Environment.GetEnvironmentVariable("WINDIR").Substring(0, 2) & "\Adapta\Config")
          End If

          strCaminho = System.Environment.GetEnvironmentVariable("WINDIR").Substring(0, 2) & "\Adapta\Config\"

        Else

          If System.IO.Directory.Exists("C:\Adapta\") = False Then
            System.IO.Directory.CreateDirectory("C:\Adapta\")
          End If

          If System.IO.Directory.Exists("C:\Adapta\Config") = False Then
            System.IO.Directory.CreateDirectory("C:\Adapta\Config")
          End If

          strCaminho = "C:\Adapta\Config\"

        End If

      End Try

      strServidor = ""

      oRegistro = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\cyvenor\adapta\ini\")

      If Not oRegistro Is Nothing Then

        If Not oRegistro.GetValue("servidor") Is Nothing Then
          strServidor = oRegistro.GetValue("servidor")
        End If

      Else

        oRegistro = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\wow6432node\cyvenor\adapta\ini\")

        If Not oRegistro Is Nothing Then

          If Not oRegistro.GetValue("servidor") Is Nothing Then
            strServidor = oRegistro.GetValue("servidor")
          End If

        Else
          strServidor = "127.0.0.1"
        End If

      End If

      strBanco = ""

      If Not oRegistro Is Nothing Then

        If Not oRegistro.GetValue("banco") Is Nothing Then
          strBanco = oRegistro.GetValue("banco")
        End If

      Else

        oRegistro = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\wow6432node\cyvenor\adapta\ini\")

        If Not oRegistro Is Nothing Then

          If Not oRegistro.GetValue("banco") Is Nothing Then
            strBanco = oRegistro.GetValue("banco")
          End If
        Else
          strBanco = "Adapta"
        End If
      End If

      oRegistro = Nothing

      'Se achou algum dos dados para montar a configuração
      If strBanco.Trim <> "" And strServidor.Trim <> "" Then

        If System.IO.File.Exists(strCaminho & "BancoDados.ini") Then
          System.IO.File.Delete(strCaminho & "BancoDados.ini")
        End If

        sw = New IO.StreamWriter(strCaminho & "BancoDados.ini", False, System.Text.Encoding.Unicode)

        sw.WriteLine("[BANCO DE DADOS]")
        sw.WriteLine("Servidor=" & strServidor)
        sw.WriteLine("Banco=" & strBanco)
        sw.WriteLine("Senha=SENHA_CRIPTOGRAFADA")
        sw.WriteLine("UsuarioBanco=elm€ˆy")
        sw.WriteLine("TipoBanco = 0")
        sw.Close()
        sw.Dispose()
        sw = Nothing

      End If

    Catch ex As Exception

      strCaminho = ""

    End Try

    Return strCaminho

  End Function

  ''' <summary>
  ''' Se utiliza para reabrir uma conexão que caia por problema de desconexão.
  ''' </summary>
  ''' <param name="p_objConexao"></param>
  ''' <remarks></remarks>
  Private Sub sbReOpen(ByRef p_objConexao As Iconexao)

    Try

      If iTipoBanco = enmTipoBanco.SqlServer Then

        intIdConexao = fnUltimaConexao() + 1
        p_objConexao = SqlServer.fnAbreConexao(Me, IIf(sGravaLog.Trim.ToUpper = "SIM", True, False))

      ElseIf iTipoBanco = enmTipoBanco.MySql Then

        intIdConexao = fnUltimaConexaoMySql() + 1
        p_objConexao = mySql.fnAbreConexao(Me)

      ElseIf iTipoBanco = enmTipoBanco.Oracle Then

        intIdConexao = fnUltimaConexao() + 1
        p_objConexao = Oracle.fnAbreConexao(Me, IIf(sGravaLog.Trim.ToUpper = "SIM", True, False))

      End If

    Catch ex As Exception

      Throw ex

    End Try

  End Sub

  ''' <summary>
  ''' Se utuliza para verificar de está aberta, pois caso mude o tipo de conexão, ela pode fechar e então direciona para o Try.
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function fnIsOpen() As Boolean

    Dim objConexao As Iconexao

    Try

      objConexao = fnVerificaThread()
      Return objConexao.fnIsOpen()

    Catch ex As Exception

      Throw ex

    End Try

  End Function

  Public Overloads Shared Sub sbSalvarConfiguracao(ByVal p_sServidor As String, ByVal p_sBanco As String)

    Try

      sbSalvarConfiguracao(p_sServidor, p_sBanco, "adapta", "SENHA_PADRAO")

    Catch ex As Exception
      Throw ex

    End Try

  End Sub

  Public Overloads Shared Sub sbSalvarConfiguracao(ByVal p_sServidor As String, ByVal p_sBanco As String, ByVal p_sUsuario As String, ByVal p_sSenha As String)

    Try

      Dim strCaminho As String = ""

      Try

        'define onde será criada a pasta, para poder trabalhar com os arquivo e toda a segurança necessária 

        strCaminho = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Adapta")

        If System.IO.Directory.Exists(strCaminho) = False Then
          System.IO.Directory.CreateDirectory(strCaminho)
        End If

        strCaminho = strCaminho & "\"

      Catch ex As Exception

        If System.IO.Directory.Exists(System.Environment.GetEnvironmentVariable("WINDIR").Substring(0, 2) & "\Adapta\") Then

          If System.IO.Directory.Exists(System.Environment.GetEnvironmentVariable("WINDIR").Substring(0, 2) & "\Adapta\Config") = False Then
            System.IO.Directory.CreateDirectory(System.Environment.GetEnvironmentVariable("WINDIR").Substring(0, 2) & "\Adapta\Config")
          End If

          strCaminho = System.Environment.GetEnvironmentVariable("WINDIR").Substring(0, 2) & "\Adapta\Config\"

        Else

          If System.IO.Directory.Exists("C:\Adapta\") = False Then
            System.IO.Directory.CreateDirectory("C:\Adapta\")
          End If

          If System.IO.Directory.Exists("C:\Adapta\Config") = False Then
            System.IO.Directory.CreateDirectory("C:\Adapta\Config")
          End If

          strCaminho = "C:\Adapta\Config\"

        End If
      End Try

      sbSalvarConfiguracao(p_sServidor, p_sBanco, p_sUsuario, p_sSenha, strCaminho)

    Catch ex As Exception
      Throw ex
    End Try

  End Sub

  Public Overloads Shared Sub sbSalvarConfiguracao(ByVal p_sServidor As String, ByVal p_sBanco As String, ByVal p_sUsuario As String, ByVal p_sSenha As String, ByVal p_sCaminho As String)

    Try

      Dim strCaminho As String = ""

      strCaminho = p_sCaminho
      If strCaminho.EndsWith("\") = False Then strCaminho = strCaminho & "\"

      ' Caso exista um BancoDados.ini, apaga
      If System.IO.File.Exists(strCaminho & "BancoDados.ini") Then
        System.IO.File.Delete(strCaminho & "BancoDados.ini")
      End If


      ' ***** Cria o BancoDados.ini
      Dim sw As IO.StreamWriter

      sw = New IO.StreamWriter(strCaminho & "BancoDados.ini", False, System.Text.Encoding.Unicode)

      sw.WriteLine("[BANCO DE DADOS]")
      sw.WriteLine("Servidor=" & p_sServidor)
      sw.WriteLine("Banco=" & p_sBanco)
      sw.WriteLine("Senha=" & fnCriptografa(p_sSenha))
      sw.WriteLine("UsuarioBanco=" & fnCriptografa(p_sUsuario))
      sw.WriteLine("TipoBanco = " & "0")
      sw.Close()
      sw.Dispose()
      sw = Nothing

    Catch ex As Exception
      Throw ex
    End Try

  End Sub

  Public Shared Function GetTableName(Of T)() As String
    Dim objType As Type = GetType(T)
    Dim NomeTabela As String = ""
    'VERIFICA TABELA
    If objType.GetCustomAttributes(GetType(Tabela), True).Any Then
      NomeTabela = DirectCast(objType.GetCustomAttributes(GetType(Tabela), True)(0), Tabela).Name
    End If
    Return NomeTabela
  End Function

  Public Shared Function GetColumns(Of T)() As String
    Return GetColumns(Of T)("")
  End Function

  Public Shared Function GetColumns(Of T)(ByVal prefix As String) As String
    Return GetColumns(Of T)(prefix, "")
  End Function

  Public Shared Function GetColumns(Of T)(ByVal prefix As String, ByVal ParamArray exclude() As String) As String

    Dim objType As Type = GetType(T)
    Dim props As List(Of Reflection.PropertyInfo) = objType.GetProperties.ToList

    Dim columns As New List(Of String)
    If Not String.IsNullOrEmpty(prefix) AndAlso Not prefix.EndsWith(".") Then prefix &= "."

    props.ForEach(Sub(prop)
                    If prop.GetCustomAttributes(GetType(Coluna), True).Any AndAlso Not exclude.Contains(DirectCast(prop.GetCustomAttributes(GetType(Coluna), True)(0), Coluna).Name) Then
                      columns.Add(prefix & DirectCast(prop.GetCustomAttributes(GetType(Coluna), True)(0), Coluna).Name)
                    End If
                  End Sub)

    Return String.Join("," & vbCrLf, columns)

  End Function

  Public Shared Function GetColumnsForUpdate(Of T)() As String
    Return GetColumnsForUpdate(Of T)("")
  End Function

  Public Shared Function GetColumnsForUpdate(Of T)(ByVal prefix As String) As String
    Return GetColumnsForUpdate(Of T)(prefix, "")
  End Function

  Public Shared Function GetColumnsForUpdate(Of T)(ByVal prefix As String, ByVal ParamArray exclude() As String) As String

    Dim objType As Type = GetType(T)
    Dim props As List(Of Reflection.PropertyInfo) = objType.GetProperties.ToList

    Dim columns As New List(Of String)
    If Not String.IsNullOrEmpty(prefix) AndAlso Not prefix.EndsWith(".") Then prefix &= "."

    props.ForEach(Sub(prop)
                    If prop.GetCustomAttributes(GetType(Coluna), True).Any AndAlso
                    Not DirectCast(prop.GetCustomAttributes(GetType(Coluna), True)(0), Coluna).IsAutoIdentity AndAlso
                    Not DirectCast(prop.GetCustomAttributes(GetType(Coluna), True)(0), Coluna).IsKey AndAlso
                    Not exclude.Contains(DirectCast(prop.GetCustomAttributes(GetType(Coluna), True)(0), Coluna).Name) Then
                      columns.Add(prefix & DirectCast(prop.GetCustomAttributes(GetType(Coluna), True)(0), Coluna).Name &
                                 " = @" & DirectCast(prop.GetCustomAttributes(GetType(Coluna), True)(0), Coluna).Name)
                    End If
                  End Sub)

    Return String.Join("," & vbCrLf, columns)

  End Function

  Public Shared Function GetColumnsForInsert(Of T)() As String
    Return GetColumnsForInsert(Of T)("")
  End Function

  Public Shared Function GetColumnsForInsert(Of T)(ByVal ParamArray exclude() As String) As String

    Dim objType As Type = GetType(T)
    Dim props As List(Of Reflection.PropertyInfo) = objType.GetProperties.ToList

    Dim columns As New List(Of String)
    props.ForEach(Sub(prop)
                    If prop.GetCustomAttributes(GetType(Coluna), True).Any AndAlso
                    Not DirectCast(prop.GetCustomAttributes(GetType(Coluna), True)(0), Coluna).IsAutoIdentity AndAlso
                    Not exclude.Contains(DirectCast(prop.GetCustomAttributes(GetType(Coluna), True)(0), Coluna).Name) Then
                      columns.Add(DirectCast(prop.GetCustomAttributes(GetType(Coluna), True)(0), Coluna).Name)
                    End If
                  End Sub)

    Return String.Join("," & vbCrLf, columns)

  End Function

  Public Shared Function GetValuesForInsert(Of T)(ByVal input As T) As String
    Return GetValuesForInsert(Of T)(input, "", "")
  End Function

  Public Shared Function GetValuesForInsert(Of T)(ByVal input As T, ByVal incrementColumn As String, ByVal incrementCommand As String) As String
    Return GetValuesForInsert(Of T)(input, incrementColumn, incrementCommand, "")
  End Function

  Public Shared Function GetValuesForInsert(Of T)(ByVal input As T, ByVal incrementColumn As String, ByVal incrementCommand As String, ByVal ParamArray exclude() As String) As String

    Dim objType As Type = GetType(T)
    Dim props As List(Of Reflection.PropertyInfo) = objType.GetProperties.ToList

    Dim values As New List(Of String)
    props.ForEach(Sub(prop)
                    If prop.GetCustomAttributes(GetType(Coluna), True).Any AndAlso
                    Not DirectCast(prop.GetCustomAttributes(GetType(Coluna), True)(0), Coluna).IsAutoIdentity AndAlso
                    Not exclude.Contains(DirectCast(prop.GetCustomAttributes(GetType(Coluna), True)(0), Coluna).Name) Then
                      If String.IsNullOrEmpty(incrementColumn) OrElse Not incrementColumn.Equals(DirectCast(prop.GetCustomAttributes(GetType(Coluna), True)(0), Coluna).Name, StringComparison.InvariantCultureIgnoreCase) Then
                        values.Add("@" & DirectCast(prop.GetCustomAttributes(GetType(Coluna), True)(0), Coluna).Name)
                      Else
                        values.Add(incrementCommand)
                      End If
                    End If
                  End Sub)

    Return String.Join("," & vbCrLf, values)

  End Function

  Public Shared Function GetParameters(Of T)(ByVal input As T) As Dictionary(Of String, Object)
    Dim objType As Type = GetType(T)
    Dim props As List(Of Reflection.PropertyInfo) = objType.GetProperties.ToList

    Dim params As New Dictionary(Of String, Object)
    props.ForEach(Sub(prop)
                    If prop.GetCustomAttributes(GetType(Coluna), True).Any Then
                      params.Add(DirectCast(prop.GetCustomAttributes(GetType(Coluna), True)(0), Coluna).Name, prop.GetValue(input))
                    End If
                  End Sub)

    Return params
  End Function

#End Region

#Region " Métodos Privados "
  Private Function fnVerificaThread() As Iconexao

    Try

      Dim objConexao As Iconexao = Nothing

      If iTipoBanco = enmTipoBanco.SqlServer Then

        objConexao = SqlServer.fnAbreConexao(Me, IIf(sGravaLog.Trim.ToUpper = "SIM", True, False))

      ElseIf iTipoBanco = enmTipoBanco.MySql Then

        objConexao = mySql.fnAbreConexao(Me)

      ElseIf iTipoBanco = enmTipoBanco.Oracle Then

        objConexao = Oracle.fnAbreConexao(Me, IIf(sGravaLog.Trim.ToUpper = "SIM", True, False))

      End If


      Return objConexao

    Catch ex As Exception

      Throw

    End Try

  End Function

#End Region

#Region " Propriedades "

  Public Property Servidor() As String
    Get
      Return sServidor
    End Get
    Set(ByVal value As String)
      'não se faz necessário esta set, por que a conexão é criada no construtor
    End Set
  End Property

  Public Property Banco() As String
    Get
      Return sBanco
    End Get
    Set(ByVal value As String)
      'não se faz necessário esta set, por que a conexão é criada no construtor
    End Set
  End Property

  Public Property Usuario() As String
    Get
      Return sUsuario
    End Get
    Set(ByVal value As String)
      'não se faz necessário esta set, por que a conexão é criada no construtor
    End Set
  End Property

  Public Property Senha() As String
    Get
      Return sSenha
    End Get
    Set(ByVal value As String)
      'não se faz necessário esta set, por que a conexão é criada no construtor
    End Set
  End Property

  Public Property TipoBanco() As enmTipoBanco
    Get
      Return iTipoBanco
    End Get
    Set(ByVal value As enmTipoBanco)
      'não se faz necessário esta set, por que a conexão é criada no construtor
    End Set
  End Property

  Public Property IdConexao() As Integer
    Get
      Return intIdConexao
    End Get
    Set(ByVal value As Integer)
      intIdConexao = value
    End Set
  End Property

  ''' <summary>
  ''' Utilizado para definir ou verificar se a conexão foi feita de forma direta, por dados e usuário passados por parâmetro
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Friend Property ConexaoDireta As Boolean
    Get
      Return blnConexaoDireta
    End Get
    Set(ByVal value As Boolean)
      blnConexaoDireta = value
    End Set
  End Property

#End Region

#Region " Enumeradores "

  Public Enum enmTipoBanco As Integer
    SqlServer = 0
    MySql = 1
    Oracle = 2
    Outro = 3
  End Enum

#End Region

End Class
