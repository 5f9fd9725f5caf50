/*
 * Chooses and creates the database-specific repository for contract data. The Construir overload
 * that takes every value picks the SQL Server, MySql or Oracle implementation from the database
 * type, and uses the connection-id constructor when the id is non-zero. Each shorter overload
 * fills in the values it lacks from a fresh BancoDados.Dados, whose Servidor, Banco, Usuario,
 * Senha and TipoBanco act as the defaults. It then delegates, directly or through the
 * five-argument overload, to the full one.
 */
using System;

using BancoDados;

namespace adatbCtr_Geral.Camadas.Repositorio
{
    public class FacAdatbCtr_Geral
    {
        /// <summary>
        /// Thread-static scratch slot, so concurrent threads building repositories each use their
        /// own Dados instance while the defaults are read.
        /// </summary>
        [ThreadStatic]
        private static BancoDados.Dados objDados;

        /// <summary>
        /// The private constructor allows only the static Construir methods to be used.
        /// </summary>
        private  FacAdatbCtr_Geral()
        {
        }

        /// <summary>
        /// Makes the final choice of repository; all other overloads end here.
        /// </summary>
        public static IRepAdatbCtr_Geral Construir(string servidor, string banco, string usuario, string senha, int idConexao, BancoDados.Dados.enmTipoBanco tipoBanco)
        {
            IRepAdatbCtr_Geral objRetorno;

            try
            {
                objRetorno = null;

                // A non-zero idConexao selects the constructors that take it, and 0 selects the
                // four-argument ones; for example, idConexao 0 with MySql gives
                // RepAdatbCtr_Geral_MySql(servidor, banco, usuario, senha).
                if (idConexao != 0)
                {
                    if (tipoBanco == BancoDados.Dados.enmTipoBanco.SqlServer)
                    {
                        objRetorno = new RepAdatbCtr_Geral_SqlServer(servidor, banco, usuario, senha, idConexao);
                    }
                    else if (tipoBanco == BancoDados.Dados.enmTipoBanco.MySql)
                    {
                        objRetorno = new RepAdatbCtr_Geral_MySql(servidor, banco, usuario, senha, idConexao);
                    }
                    else if (tipoBanco == BancoDados.Dados.enmTipoBanco.Oracle)
                    {
                        objRetorno = new RepAdatbCtr_Geral_Oracle(servidor, banco, usuario, senha, idConexao);
                    }
                }
                else
                {
                    if (tipoBanco == BancoDados.Dados.enmTipoBanco.SqlServer)
                    {
                        objRetorno = new RepAdatbCtr_Geral_SqlServer(servidor, banco, usuario, senha);
                    }
                    else if (tipoBanco == BancoDados.Dados.enmTipoBanco.MySql)
                    {
                        objRetorno = new RepAdatbCtr_Geral_MySql(servidor, banco, usuario, senha);
                    }
                    else if (tipoBanco == BancoDados.Dados.enmTipoBanco.Oracle)
                    {
                        objRetorno = new RepAdatbCtr_Geral_Oracle(servidor, banco, usuario, senha);
                    }
                }
            }
            catch (ExcecaoBancoDados except)
            {
                throw except;
            }
            catch (Exception except)
            {
                throw except;
            }

            // Null if tipoBanco is none of the three handled types, and the caller then stores
            // that null as its repository.
            return (objRetorno);
        }

        /// <summary>
        /// Passes id 0, so a repository without a connection id is always built.
        /// </summary>
        public static IRepAdatbCtr_Geral Construir(string servidor, string banco, string usuario, string senha, BancoDados.Dados.enmTipoBanco tipoBanco)
        {
            try
            {
                return (Construir(servidor, banco, usuario, senha, 0, tipoBanco));
            }
            catch (ExcecaoBancoDados except)
            {
                throw except;
            }
            catch (Exception except)
            {
                throw except;
            }
        }

        /// <summary>
        /// Explicit credentials, but the database type comes from the default Dados settings.
        /// </summary>
        public static IRepAdatbCtr_Geral Construir(string servidor, string banco, string usuario, string senha)
        {
            IRepAdatbCtr_Geral objRetorno;

            try
            {
                objDados = new BancoDados.Dados();
                objRetorno = Construir(servidor, banco, usuario, senha, objDados.TipoBanco);
                // Cleared only on success; if the inner call throws, the slot keeps the instance
                // until the next Construir on this thread overwrites it.
                objDados = null;
            }
            catch (ExcecaoBancoDados except)
            {
                throw except;
            }
            catch (Exception except)
            {
                throw except;
            }

            return (objRetorno);
        }

        /// <summary>
        /// Like the overload above, but forwards idConexao so a non-zero id chooses the id-taking
        /// constructor.
        /// </summary>
        public static IRepAdatbCtr_Geral Construir(string servidor, string banco, string usuario, string senha, int idConexao)
        {
            IRepAdatbCtr_Geral objRetorno;

            try
            {
                objDados = new BancoDados.Dados();
                objRetorno = Construir(servidor, banco, usuario, senha, idConexao, objDados.TipoBanco);
                objDados = null;
            }
            catch (ExcecaoBancoDados except)
            {
                throw except;
            }
            catch (Exception except)
            {
                throw except;
            }

            return (objRetorno);
        }

        /// <summary>
        /// Server and database come from the caller, while user, password and type come from the
        /// defaults.
        /// </summary>
        public static IRepAdatbCtr_Geral Construir(string servidor, string banco, int idConexao)
        {
            IRepAdatbCtr_Geral objRetorno;

            try
            {
                objRetorno = null;

                objDados = new BancoDados.Dados();
                objRetorno = Construir(servidor, banco, objDados.Usuario, objDados.Senha, idConexao, objDados.TipoBanco);
                objDados = null;
            }
            catch (ExcecaoBancoDados except)
            {
                throw except;
            }
            catch (Exception except)
            {
                throw except;
            }

            return (objRetorno);
        }

        public static IRepAdatbCtr_Geral Construir(string servidor, string banco)
        {
            IRepAdatbCtr_Geral objRetorno;

            try
            {
                objRetorno = null;

                objDados = new BancoDados.Dados();
                objRetorno = Construir(servidor, banco, objDados.Usuario, objDados.Senha, objDados.TipoBanco);
                objDados = null;
            }
            catch (ExcecaoBancoDados except)
            {
                throw except;
            }
            catch (Exception except)
            {
                throw except;
            }

            return (objRetorno);
        }

        /// <summary>
        /// Everything except the connection id is taken from the defaults.
        /// </summary>
        public static IRepAdatbCtr_Geral Construir(int idConexao)
        {
            IRepAdatbCtr_Geral objRetorno;

            try
            {
                objRetorno = null;

                objDados = new BancoDados.Dados();
                objRetorno = Construir(objDados.Servidor, objDados.Banco, objDados.Usuario, objDados.Senha, idConexao, objDados.TipoBanco);
                objDados = null;
            }
            catch (ExcecaoBancoDados except)
            {
                throw except;
            }
            catch (Exception except)
            {
                throw except;
            }

            return (objRetorno);
        }

        /// <summary>
        /// The type is given by the caller and the id is fixed at 0, so only the connection
        /// settings are defaults.
        /// </summary>
        public static IRepAdatbCtr_Geral Construir(BancoDados.Dados.enmTipoBanco tipoBanco)
        {
            IRepAdatbCtr_Geral objRetorno;

            try
            {
                objRetorno = null;

                objDados = new BancoDados.Dados();
                objRetorno = Construir(objDados.Servidor, objDados.Banco, objDados.Usuario, objDados.Senha, 0, tipoBanco);
                objDados = null;
            }
            catch (ExcecaoBancoDados except)
            {
                throw except;
            }
            catch (Exception except)
            {
                throw except;
            }

            return (objRetorno);
        }

        /// <summary>
        /// Uses the defaults for every value and no connection id.
        /// </summary>
        public static IRepAdatbCtr_Geral Construir()
        {
            IRepAdatbCtr_Geral objRetorno;

            try
            {
                objRetorno = null;

                objDados = new BancoDados.Dados();
                objRetorno = Construir(objDados.Servidor, objDados.Banco, objDados.Usuario, objDados.Senha, objDados.TipoBanco);
                objDados = null;
            }
            catch (ExcecaoBancoDados except)
            {
                throw except;
            }
            catch (Exception except)
            {
                throw except;
            }

            return (objRetorno);
        }
    }
}
