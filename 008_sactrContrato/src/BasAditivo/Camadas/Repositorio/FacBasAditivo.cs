/*
 * Builds the repository for addenda. Every overload ends in the six-argument Construir, which
 * picks the SQL Server, MySQL or Oracle repository by database type. It uses the connection-id
 * constructor only when the id is nonzero. Overloads that lack arguments create a Dados with its
 * defaults, take server, database, user, password or type from it, and drop it again. Each catch
 * only rethrows, so database errors reach the caller with their type unchanged.
 */
using System;
using BancoDados;
using BasAditivo.Camadas.Repositorio;

namespace BasAditivo.Camadas.Repositorio
{
    public class FacBasAditivo
	{
		/// <summary>
		/// Per-thread static field, so concurrent Construir calls on different threads each use
		/// their own Dados while resolving defaults.
		/// </summary>
		[ThreadStatic]
		private static Dados objDados;
		
		/// <summary>
		/// Private so the class is used only through its static methods.
		/// </summary>
		private FacBasAditivo()
		{
		}

		/// <summary>
		/// Returns null when tipoBanco is none of the three handled types. For example, idConexao 7
		/// with MySql gives new RepBasAditivo_MySql(servidor, banco, usuario, senha, 7), while
		/// idConexao 0 selects the four-argument constructor instead.
		/// </summary>
		public static IRepBasAditivo Construir(string servidor, string banco, string usuario, string senha, int idConexao, Dados.enmTipoBanco tipoBanco)
		{
			IRepBasAditivo retorno;
            try
            {
                retorno = null;
                if (idConexao != 0)
                {
                    if (tipoBanco == Dados.enmTipoBanco.SqlServer)
                    {
                        retorno = new RepBasAditivo_SqlServer(servidor, banco, usuario, senha, idConexao);
                    }
                    else if (tipoBanco == Dados.enmTipoBanco.MySql)
                    {
                        retorno = new RepBasAditivo_MySql(servidor, banco, usuario, senha, idConexao);
                    }
                    else if (tipoBanco == Dados.enmTipoBanco.Oracle)
                    {
                        retorno = new RepBasAditivo_Oracle(servidor, banco, usuario, senha, idConexao);
                    }
                }
                else
                {
                    if (tipoBanco == Dados.enmTipoBanco.SqlServer)
                    {
                        retorno = new RepBasAditivo_SqlServer(servidor, banco, usuario, senha);
                    }
                    else if (tipoBanco == Dados.enmTipoBanco.MySql)
                    {
                        retorno = new RepBasAditivo_MySql(servidor, banco, usuario, senha);
                    }
                    else if (tipoBanco == Dados.enmTipoBanco.Oracle)
                    {
                        retorno = new RepBasAditivo_Oracle(servidor, banco, usuario, senha);
                    }
                }
            }
            catch (ExcecaoBancoDados eBD)
            {
                throw eBD;
            }
            catch (Exception e)
            {
                throw e;
            }
            return retorno;
		}

        /// <summary>
        /// Forces idConexao to 0, so the repository is built without a connection id.
        /// </summary>
        public static IRepBasAditivo Construir(string servidor, string banco, string usuario, string senha, Dados.enmTipoBanco tipoBanco)
		{
			try
            {
                return Construir(servidor, banco, usuario, senha, 0, tipoBanco);
            }
            catch (ExcecaoBancoDados eBD)
            {
                throw eBD;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

		public static IRepBasAditivo Construir(string servidor, string banco, string usuario, string senha)
		{
			IRepBasAditivo retorno;
            try
            {
                // objDados lives only for this call and is reset to null after use. If the inner
                // call throws, the reset is skipped and the instance stays until the next overload
                // on this thread replaces it.
                objDados = new Dados();
                retorno = Construir(servidor, banco, usuario, senha, objDados.TipoBanco);
                objDados = null;
            }
            catch (ExcecaoBancoDados eBD)
            {
                throw eBD;
            }
            catch (Exception e)
            {
                throw e;
            }
            return retorno;
		}

        public static IRepBasAditivo Construir(string servidor, string banco, string usuario, string senha, int idConexao)
        {
            IRepBasAditivo retorno;
            try
            {
                objDados = new Dados();
                // Same as the four-argument overload, except that it keeps the caller's connection
                // id.
                retorno = Construir(servidor, banco, usuario, senha, idConexao, objDados.TipoBanco);
                objDados = null;
            }
            catch (ExcecaoBancoDados eBD)
            {
                throw eBD;
            }
            catch (Exception e)
            {
                throw e;
            }
            return retorno;
        }

        public static IRepBasAditivo Construir(string servidor, string banco, int idConexao)
        {
            IRepBasAditivo retorno;
            try
            {
                retorno = null;
                objDados = new Dados();
                // Server and database come from the caller, while user, password and type come
                // from the defaults.
                retorno = Construir(servidor, banco, objDados.Usuario, objDados.Senha, idConexao, objDados.TipoBanco);
                objDados = null;
            }
            catch (ExcecaoBancoDados eBD)
            {
                throw eBD;
            }
            catch (Exception e)
            {
                throw e;
            }
            return retorno;
        }

        public static IRepBasAditivo Construir(string servidor, string banco)
        {
            IRepBasAditivo retorno;
            try
            {
                retorno = null;
                objDados = new Dados();
                retorno = Construir(servidor, banco, objDados.Usuario, objDados.Senha, objDados.TipoBanco);
                objDados = null;
            }
            catch (ExcecaoBancoDados eBD)
            {
                throw eBD;
            }
            catch (Exception e)
            {
                throw e;
            }
            return retorno;
        }

        public static IRepBasAditivo Construir(int idConexao)
        {
            IRepBasAditivo retorno;
            try
            {
                retorno = null;
                objDados = new Dados();
                // Only the connection id is supplied; every other setting is a default.
                retorno = Construir(objDados.Servidor, objDados.Banco, objDados.Usuario, objDados.Senha, idConexao, objDados.TipoBanco);
                objDados = null;
            }
            catch (ExcecaoBancoDados eBD)
            {
                throw eBD;
            }
            catch (Exception e)
            {
                throw e;
            }
            return retorno;
        }

        public static IRepBasAditivo Construir(Dados.enmTipoBanco tipoBanco)
        {
            IRepBasAditivo retorno;
            try
            {
                retorno = null;
                objDados = new Dados();
                // Uses an explicit type with the default server, database and credentials, and
                // passes an id of 0.
                retorno = Construir(objDados.Servidor, objDados.Banco, objDados.Usuario, objDados.Senha, 0, tipoBanco);
                objDados = null;
            }
            catch (ExcecaoBancoDados eBD)
            {
                throw eBD;
            }
            catch (Exception e)
            {
                throw e;
            }
            return retorno;
        }

        public static IRepBasAditivo Construir()
        {
            IRepBasAditivo retorno;
            try
            {
                retorno = null;
                objDados = new Dados();
                // Takes every setting from the defaults; the NegBasAditivo constructors that
                // receive only company and user reach this path.
                retorno = Construir(objDados.Servidor, objDados.Banco, objDados.Usuario, objDados.Senha, objDados.TipoBanco);
                objDados = null;
            }
            catch (ExcecaoBancoDados eBD)
            {
                throw eBD;
            }
            catch (Exception e)
            {
                throw e;
            }
            return retorno;
        }
    }
}
