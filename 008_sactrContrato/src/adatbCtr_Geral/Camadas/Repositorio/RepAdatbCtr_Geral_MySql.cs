namespace adatbCtr_Geral.Camadas.Repositorio
{
    /// <summary>
    /// Reuses every query of the SQL Server repository and changes the database type handed to the
    /// base constructor and the call of saspglo_hdr.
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

        /// <summary>
        /// MariaDB runs the procedure saspglo_hdr only through CALL (the base sends the T-SQL form).
        /// </summary>
        public override string fnHDR(string Chave)
        {
            try
            {
                Comando = "CALL saspglo_hdr(0, 0, @chave)";
                return objDados.fnExecutaComando(Comando, new System.Collections.Generic.List<BancoDados.clsParametrosDados> { new BancoDados.clsParametrosDados("@chave", Chave) }).Tables[0].Rows[0]["Prox_val"].ToString().Trim();
            }
            catch (BancoDados.ExcecaoBancoDados exBd)
            {
                throw new System.Exception(((int)exBd.Codigo).ToString() + " - " + exBd.Mensagem);
            }
        }

    }
}
