/*
 * Runs the SQL Server repository code against MySQL: both constructors pass the MySql type to the
 * base, whose methods then switch to LIMIT paging and backslash escaping.
 */
using BancoDados;
using BasAditivo.Camadas.Repositorio;

namespace BasAditivo.Camadas.Repositorio
{
    public class RepBasAditivo_MySql : RepBasAditivo_SqlServer
    {
        public RepBasAditivo_MySql(string Servidor, string Banco, string UsuarioBanco, string SenhaBanco, int IdConexao) :
            base(Servidor, Banco, UsuarioBanco, SenhaBanco, IdConexao, Dados.enmTipoBanco.MySql)
        {
        }

        public RepBasAditivo_MySql(string Servidor, string Banco, string UsuarioBanco, string SenhaBanco) :
            base(Servidor, Banco, UsuarioBanco, SenhaBanco, Dados.enmTipoBanco.MySql)
        {
        }
    }
}
