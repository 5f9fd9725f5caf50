/*
 * Runs every AdatbCtr_Geral query and fnHDR exactly as RepAdatbCtr_Geral_SqlServer does; its two
 * constructors pass their arguments plus enmTipoBanco.Oracle to the base, with or without
 * IdConexao.
 */
namespace adatbCtr_Geral.Camadas.Repositorio
{
    public class RepAdatbCtr_Geral_Oracle : RepAdatbCtr_Geral_SqlServer
    {

        public RepAdatbCtr_Geral_Oracle(string Servidor, string Banco, string UsuarioBanco, string SenhaBanco, int IdConexao)
            : base(Servidor, Banco, UsuarioBanco, SenhaBanco, IdConexao, BancoDados.Dados.enmTipoBanco.Oracle)
        {

        }

        public RepAdatbCtr_Geral_Oracle(string Servidor, string Banco, string UsuarioBanco, string SenhaBanco)
            : base(Servidor, Banco, UsuarioBanco, SenhaBanco, BancoDados.Dados.enmTipoBanco.Oracle)
        {

        }

    }
}
