namespace adatbCtr_Geral.Camadas.Repositorio
{
    /// <summary>
    /// Reuses every query of the SQL Server repository and changes only the database type handed to
    /// the base constructor.
    /// </summary>
    public class RepAdatbCtr_Geral_MySql : RepAdatbCtr_Geral_SqlServer
    {

        /// <summary>
        /// The IdConexao overload picks a stored connection; the other builds one from the
        /// credentials alone.
        /// </summary>
        public RepAdatbCtr_Geral_MySql(string Servidor, string Banco, string UsuarioBanco, string SenhaBanco, int IdConexao)
            : base(Servidor, Banco, UsuarioBanco, SenhaBanco, IdConexao, BancoDados.Dados.enmTipoBanco.MySql)
        {

        }

        public RepAdatbCtr_Geral_MySql(string Servidor, string Banco, string UsuarioBanco, string SenhaBanco)
            : base(Servidor, Banco, UsuarioBanco, SenhaBanco, BancoDados.Dados.enmTipoBanco.MySql)
        {

        }

    }
}
