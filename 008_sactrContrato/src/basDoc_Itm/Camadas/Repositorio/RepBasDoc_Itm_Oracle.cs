/*
 * Reuses every query and write of RepBasDoc_Itm_SqlServer and only passes
 * Dados.enmTipoBanco.Oracle to the base, so ConsultaTodos(limite) falls to its ROWNUM branch.
 */
using BancoDados;

namespace basDoc_Itm.Camadas.Repositorio
{
    public class RepBasDoc_Itm_Oracle : RepBasDoc_Itm_SqlServer
    {
        public RepBasDoc_Itm_Oracle(string Servidor, string Banco, string UsuarioBanco, string SenhaBanco, int IdConexao) :
            base(Servidor, Banco, UsuarioBanco, SenhaBanco, IdConexao, Dados.enmTipoBanco.Oracle) { }
        public RepBasDoc_Itm_Oracle(string Servidor, string Banco, string UsuarioBanco, string SenhaBanco) :
            base(Servidor, Banco, UsuarioBanco, SenhaBanco, Dados.enmTipoBanco.Oracle) { }
    }
}
