/*
 * Factory that picks the concrete repository from the database type and from whether a connection
 * id is nonzero. Every overload ends in the six-parameter Construir. The shorter overloads fill
 * the values they lack from a freshly created default Dados, kept in the per-thread field only for
 * the length of the call. When the type is none of SqlServer, MySql or Oracle, the result is null.
 */
using System;
using BancoDados;

namespace basDocCTR.Camadas.Repositorio
{
	public class FacBasDocCTR
	{
		/// <summary>
		/// Per-thread static field reused by every overload, so concurrent calls on different
		/// threads each use their own instance.
		/// </summary>
		[ThreadStatic]
		private static Dados objDados;
		
		/// <summary>
		/// Private so the class is used only through its static methods.
		/// </summary>
		private FacBasDocCTR()
		{

		}

		#region Construir Repositorio

		/// <summary>
		/// Two-level choice. A zero id selects the repository constructors without an id, and any
		/// other value passes it on. Example: idConexao 5 with MySql gives RepBasDocCTR_MySql built
		/// with id 5. Any other type leaves objRetorno null.
		/// </summary>
		public static IRepBasDocCTR Construir(
			string servidor, 
	 		string banco, 
			string usuario, 
			string senha, 
			int idConexao,
			Dados.enmTipoBanco tipoBanco
		)
		{
			IRepBasDocCTR objRetorno;
			try
			{
				objRetorno = null;
				// Only 0 means "no connection id"; negative values are passed on as ids.
				if(idConexao != 0)
				{
					if (tipoBanco == Dados.enmTipoBanco.SqlServer)
					{
						objRetorno = new RepBasDocCTR_SqlServer(
							servidor, 
							banco, 
							usuario, 
							senha, 
							idConexao
						);
					}
					else if (tipoBanco == Dados.enmTipoBanco.MySql)
					{
						objRetorno = new RepBasDocCTR_MySql(
							servidor, 
							banco, 
							usuario, 
							senha, 
							idConexao
						);
					}
					else if(tipoBanco == Dados.enmTipoBanco.Oracle)
					{
						objRetorno = new RepBasDocCTR_Oracle(
							servidor, 
							banco, 
							usuario, 
							senha, 
							idConexao
						);
					}
				}
				else
				{
					if (tipoBanco == Dados.enmTipoBanco.SqlServer)
					{
						objRetorno = new RepBasDocCTR_SqlServer(
							servidor, 
							banco, 
							usuario, 
							senha
						);
					}
					else if (tipoBanco == Dados.enmTipoBanco.MySql)
					{
						objRetorno = new RepBasDocCTR_MySql(
							servidor, 
							banco, 
							usuario, 
							senha
						);
					}
					else if(tipoBanco == Dados.enmTipoBanco.Oracle)
					{
						objRetorno = new RepBasDocCTR_Oracle(
							servidor, 
							banco, 
							usuario, 
							senha
						);
					}
				}				
			}
			catch(ExcecaoBancoDados ex)
			{
				throw ex;
			}
			catch(Exception ex)
			{
				throw ex;
			}
			
			return objRetorno;
		}
		
		public static IRepBasDocCTR Construir( 
			string servidor, 
	 		string banco, 
			string usuario, 
			string senha, 
			Dados.enmTipoBanco tipoBanco
		)
		{
			try
			{
				// Passes 0 so the branch without a connection id is taken.
				return Construir(servidor, banco, usuario, senha, 0, tipoBanco);
			}
			catch(ExcecaoBancoDados ex)
			{
				throw ex;
			}
			catch(Exception ex)
			{
				throw ex;
			}
		}
		
		public static IRepBasDocCTR Construir( 
			string servidor, 
	 		string banco, 
			string usuario, 
			string senha
		)
		{
			IRepBasDocCTR objRetorno;
			try
			{
				// Only TipoBanco is read from the default Dados; the caller's server, database and
				// credentials are used as given.
				objDados = new Dados();
				objRetorno = 
					Construir( 
						servidor, 
						banco, 
						usuario, 
						senha,
						objDados.TipoBanco
					);
				// Cleared only on success. If Construir throws, the field keeps this instance
				// until the next call on the same thread replaces it.
				objDados = null;
			}
			catch(ExcecaoBancoDados ex)
			{
				throw ex;
			}
			catch(Exception ex)
			{
				throw ex;
			}
			
			return objRetorno;
		}		
		
		public static IRepBasDocCTR Construir( 
			string servidor, 
	 		string banco, 
			string usuario, 
			string senha,
			int idConexao
		)
		{
			IRepBasDocCTR objRetorno;
			try
			{
				// Same as the overload without an id, but the caller's idConexao is kept.
				objDados = new Dados();
				objRetorno = 
					Construir( 
						servidor, 
						banco, 
						usuario, 
						senha,
						idConexao,
						objDados.TipoBanco
					);
				objDados = null;
			}
			catch(ExcecaoBancoDados ex)
			{
				throw ex;
			}
			catch(Exception ex)
			{
				throw ex;
			}
			
			return objRetorno;
		}		
		
		public static IRepBasDocCTR Construir( 
			string servidor, 
	 		string banco, 
			int idConexao
		)
		{
			IRepBasDocCTR objRetorno;
			try
			{
				objRetorno = null;
				// Server and database come from the caller; user, password and type come from the
				// default Dados.
				objDados = new Dados();
				objRetorno = 
					Construir( 
						servidor,
						banco,
						objDados.Usuario,
						objDados.Senha,
						idConexao,
						objDados.TipoBanco
					);
				objDados = null;
			}
			catch(ExcecaoBancoDados ex)
			{
				throw ex;
			}
			catch(Exception ex)
			{
				throw ex;
			}
			
			return objRetorno;
		}	
		
		public static IRepBasDocCTR Construir( 
			string servidor, 
	 		string banco 
		)
		{
			IRepBasDocCTR objRetorno;
			try
			{
				objRetorno = null;
				// Like the overload above but without an id, so it goes through the five-parameter
				// overload, which passes 0.
				objDados = new Dados();
				objRetorno = 
					Construir( 
						servidor,
						banco,
						objDados.Usuario,
						objDados.Senha,
						objDados.TipoBanco
					);
				objDados = null;
			}
			catch(ExcecaoBancoDados ex)
			{
				throw ex;
			}
			catch(Exception ex)
			{
				throw ex;
			}
			
			return objRetorno;
		}			
		
		public static IRepBasDocCTR Construir( 
			int idConexao
		)
		{
			IRepBasDocCTR objRetorno;
			try
			{
				objRetorno = null;
				// Everything except the connection id comes from the default Dados.
				objDados = new Dados();
				objRetorno = 
					Construir( 
						objDados.Servidor,
						objDados.Banco,
						objDados.Usuario,
						objDados.Senha,
						idConexao,
						objDados.TipoBanco
					);
				objDados = null;
			}
			catch(ExcecaoBancoDados ex)
			{
				throw ex;
			}
			catch(Exception ex)
			{
				throw ex;
			}
			
			return objRetorno;
		}	
		
		public static IRepBasDocCTR Construir( 
			Dados.enmTipoBanco tipoBanco
		)
		{
			IRepBasDocCTR objRetorno;
			try
			{
				objRetorno = null;
				// The type comes from the caller and the rest from the default Dados; 0 is passed,
				// so no connection id is used.
				objDados = new Dados();
				objRetorno = 
					Construir( 
						objDados.Servidor,
						objDados.Banco,
						objDados.Usuario,
						objDados.Senha,
						0,
						tipoBanco
					);
				objDados = null;
			}
			catch(ExcecaoBancoDados ex)
			{
				throw ex;
			}
			catch(Exception ex)
			{
				throw ex;
			}
			
			return objRetorno;
		}	
				
		public static IRepBasDocCTR Construir()
		{
			IRepBasDocCTR objRetorno;
			try
			{
				objRetorno = null;
				// Uses only default values and goes through the five-parameter overload, so no
				// connection id is used.
				objDados = new Dados();
				objRetorno = 
					Construir( 
						objDados.Servidor,
						objDados.Banco,
						objDados.Usuario,
						objDados.Senha,
						objDados.TipoBanco
					);
				objDados = null;
			}
			catch(ExcecaoBancoDados ex)
			{
				throw ex;
			}
			catch(Exception ex)
			{
				throw ex;
			}
			
			return objRetorno;
		}
		#endregion
	}
}
