/*
 * Builds the IRepBasDoc_Itm repository that fits the database type, choosing among the SQL Server,
 * MySQL and Oracle classes. Every Construir overload ends in the six-parameter one, which is the
 * only place that picks the concrete class. The overloads that take fewer arguments fill in the
 * missing server, database, user, password or database type from a new Dados instance. That
 * instance is held in a per-thread static field only while the call runs.
 */
using System;
using BancoDados;
using basDoc_Itm.Camadas.Repositorio.RepSqlServer;
using basDoc_Itm.Camadas.Repositorio.RepMySql;
using basDoc_Itm.Camadas.Repositorio.RepOracle;


namespace basDoc_Itm.Camadas.Repositorio
{
    public class FacBasDoc_Itm
    {
        #region Atributos

        /// <summary>
        /// ThreadStatic gives each thread its own objDados, so overloads running at the same time
        /// on different threads do not overwrite each other's Dados instance. Each overload sets
        /// the field, reads from it right away and then sets it back to null.
        /// </summary>
        [ThreadStatic]
        private static Dados objDados;

        #endregion

        #region Construtor

        /// <summary>
        /// With the constructor private, no instances can be made, so callers use the static
        /// Construir overloads.
        /// </summary>
        private FacBasDoc_Itm()
        {
        }

        #endregion

        #region Métodos

        /// <summary>
        /// An idConexao of 0 selects the repository constructors without a connection id, and any
        /// other value (negative included) is passed on. If tipoBanco is none of the three handled
        /// types, no branch runs and the method returns null.
        /// </summary>
        public static IRepBasDoc_Itm Construir(string servidor, string banco, string usuario, string senha, int idConexao, BancoDados.Dados.enmTipoBanco tipoBanco)
        {
            try
            {
                IRepBasDoc_Itm repBasDoc_Itm = null;

                // For example, Construir(5) with Dados reporting MySql ends here and returns new
                // RepBasDoc_Itm_MySql(servidor, banco, usuario, senha, 5).
                if (idConexao != 0)
                {
                    if (tipoBanco == Dados.enmTipoBanco.SqlServer)
                    {
                        repBasDoc_Itm = new RepBasDoc_Itm_SqlServer(servidor, banco, usuario, senha, idConexao);
                    }
                    else if (tipoBanco == Dados.enmTipoBanco.MySql)
                    {
                        repBasDoc_Itm = new RepBasDoc_Itm_MySql(servidor, banco, usuario, senha, idConexao);
                    }
                    else if (tipoBanco == Dados.enmTipoBanco.Oracle)
                    {
                        repBasDoc_Itm = new RepBasDoc_Itm_Oracle(servidor, banco, usuario, senha, idConexao);
                    }
                }
                else
                {
                    if (tipoBanco == Dados.enmTipoBanco.SqlServer)
                    {
                        repBasDoc_Itm = new RepBasDoc_Itm_SqlServer(servidor, banco, usuario, senha);
                    }
                    else if (tipoBanco == Dados.enmTipoBanco.MySql)
                    {
                        repBasDoc_Itm = new RepBasDoc_Itm_MySql(servidor, banco, usuario, senha);
                    }
                    else if (tipoBanco == Dados.enmTipoBanco.Oracle)
                    {
                        repBasDoc_Itm = new RepBasDoc_Itm_Oracle(servidor, banco, usuario, senha);
                    }
                }

                // Callers must be ready for null when the database type is not SqlServer, MySql or
                // Oracle.
                return repBasDoc_Itm;
            }
            catch (ExcecaoBancoDados ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Passes 0 as idConexao, so the chosen repository is always built with its constructor
        /// that takes no connection id.
        /// </summary>
        public static IRepBasDoc_Itm Construir(string servidor, string banco, string usuario, string senha, BancoDados.Dados.enmTipoBanco tipoBanco)
        {
            try
            {
                return Construir(servidor, banco, usuario, senha, 0, tipoBanco);
            }
            catch (ExcecaoBancoDados ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public static IRepBasDoc_Itm Construir(string servidor, string banco, string usuario, string senha)
        {
            try
            {
                // Here Dados supplies only the database type, and the server, database and
                // credentials come from the caller.
                objDados = new Dados();

                IRepBasDoc_Itm repBasDoc_Itm = Construir(servidor, banco, usuario, senha, objDados.TipoBanco);

                objDados = null;

                return repBasDoc_Itm;
            }
            catch (ExcecaoBancoDados ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public static IRepBasDoc_Itm Construir(string servidor, string banco, string usuario, string senha, int idConexao)
        {
            try
            {
                objDados = new Dados();

                // Same as the overload above but keeps the caller's connection id, so a nonzero
                // value reaches the id-taking constructor.
                IRepBasDoc_Itm repBasDoc_Itm = Construir(servidor, banco, usuario, senha, idConexao, objDados.TipoBanco);

                objDados = null;

                return repBasDoc_Itm;
            }
            catch (ExcecaoBancoDados ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public static IRepBasDoc_Itm Construir(string servidor, string banco, int idConexao)
        {
            try
            {
                IRepBasDoc_Itm repBasDoc_Itm = null;
                objDados = new Dados();

                // Server and database come from the caller, while user, password and database type
                // come from Dados.
                repBasDoc_Itm = Construir(servidor, banco, objDados.Usuario, objDados.Senha, idConexao, objDados.TipoBanco);

                objDados = null;

                return repBasDoc_Itm;
            }
            catch (ExcecaoBancoDados ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public static IRepBasDoc_Itm Construir(string servidor, string banco)
        {
            try
            {
                IRepBasDoc_Itm repBasDoc_Itm = null;
                objDados = new Dados();

                // Goes through the five-parameter overload, which adds 0 as the connection id.
                repBasDoc_Itm = Construir(servidor, banco, objDados.Usuario, objDados.Senha, objDados.TipoBanco);

                objDados = null;

                return repBasDoc_Itm;
            }
            catch (ExcecaoBancoDados ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public static IRepBasDoc_Itm Construir(int idConexao)
        {
            try
            {
                IRepBasDoc_Itm repBasDoc_Itm = null;
                objDados = new Dados();

                // Every connection detail except the id is taken from Dados.
                repBasDoc_Itm = Construir(objDados.Servidor, objDados.Banco, objDados.Usuario, objDados.Senha, idConexao, objDados.TipoBanco);

                objDados = null;

                return repBasDoc_Itm;
            }
            catch (ExcecaoBancoDados ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public static IRepBasDoc_Itm Construir(BancoDados.Dados.enmTipoBanco tipoBanco)
        {
            try
            {
                IRepBasDoc_Itm repBasDoc_Itm = null;
                objDados = new Dados();

                // The caller's tipoBanco replaces the type Dados would give, the connection
                // details come from Dados, and the id is fixed at 0.
                repBasDoc_Itm = Construir(objDados.Servidor, objDados.Banco, objDados.Usuario, objDados.Senha, 0, tipoBanco);

                objDados = null;

                return repBasDoc_Itm;
            }
            catch (ExcecaoBancoDados ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public static IRepBasDoc_Itm Construir()
        {
            try
            {
                IRepBasDoc_Itm repBasDoc_Itm = null;
                objDados = new Dados();

                // Takes all settings from Dados and supplies no id, so this resolves to the
                // id-less constructor of whichever class matches Dados.TipoBanco.
                repBasDoc_Itm = Construir(objDados.Servidor, objDados.Banco, objDados.Usuario, objDados.Senha, objDados.TipoBanco);

                objDados = null;

                return repBasDoc_Itm;
            }
            catch (ExcecaoBancoDados ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion
    }
}
