/*
 * Repository for the contract document table, and also the base of the MySql and Oracle variants,
 * which reach it through the protected constructors that take a type. Each instance owns one Dados
 * connection; Dispose closes it. Reads build SELECT text from the column list and table name that
 * Dados gives for BasDocCTR. They turn the foiLida code into an empty list and rewrap other
 * database errors as "code - message". Every write commits right after its command. Comando and
 * Retorno are instance fields, overwritten by each call.
 */
using System;
using System.Collections.Generic;
using BancoDados;

using basDocCTR.Basica;

namespace basDocCTR.Camadas.Repositorio
{
	public class RepBasDocCTR_SqlServer : IRepBasDocCTR
	{
		/// <summary>
		/// The connection used by every method of this instance; it is closed in Dispose.
		/// </summary>
		protected Dados objDados;
		/// <summary>
		/// SQL text of the latest call; each method overwrites it before executing.
		/// </summary>
		protected string Comando;
		
		/// <summary>
		/// Result of the latest read; each read method overwrites it and returns it.
		/// </summary>
		protected List<basDocCTR.Basica.BasDocCTR> Retorno;
		
		#region Construtor

		/// <summary>
		/// Used by the MySql and Oracle subclasses to pass their own database type; the public
		/// constructors fix SqlServer.
		/// </summary>
		protected RepBasDocCTR_SqlServer(	
			string Servidor, 
			string Banco, 
			string UsuarioBanco, 
			string SenhaBanco, 
			int IdConexao, 
			Dados.enmTipoBanco tipobanco
		)
		{
			objDados = new Dados(
				Servidor, 
				Banco, 
				UsuarioBanco, 
				SenhaBanco, 
				tipobanco,
				IdConexao
			);			
		}
		
		protected RepBasDocCTR_SqlServer(
			string Servidor, 
			string Banco, 
			string UsuarioBanco, 
			string SenhaBanco, 
			Dados.enmTipoBanco tipobanco
		)
		{
			objDados = new Dados(
				Servidor, 
				Banco, 
				UsuarioBanco, 
				SenhaBanco, 
				tipobanco
			);
		}
		
		public RepBasDocCTR_SqlServer(
			string Servidor, 
			string Banco, 
			string UsuarioBanco, 
			string SenhaBanco, 
			int IdConexao
		)
		{
			objDados = new Dados(
				Servidor, 
				Banco, 
				UsuarioBanco, 
				SenhaBanco, 
				Dados.enmTipoBanco.SqlServer,
				IdConexao
			);			
		}
		
		public RepBasDocCTR_SqlServer(
			string Servidor, 
			string Banco, 
			string UsuarioBanco, 
			string SenhaBanco
		)
		{
			objDados = new Dados(
				Servidor, 
				Banco, 
				UsuarioBanco, 
				SenhaBanco, 
				Dados.enmTipoBanco.SqlServer
			);
		}
		#endregion
		
		/// <summary>
		/// Errors from closing are swallowed, so NegDocCTR.Dispose always goes on to release its
		/// lock.
		/// </summary>
		public void Dispose()
		{
			try
			{
				objDados.sbFechaBanco();
			}
			catch(Exception)
			{
				
			}
		}
		
		public List<basDocCTR.Basica.BasDocCTR> ConsultaTodos()
		{
			try
			{
				// No WHERE clause, so every row of the table is returned.
				Comando = @"Select
                                 " + Dados.GetColumns<basDocCTR.Basica.BasDocCTR>() + @"
                From
                                 " + Dados.GetTableName<basDocCTR.Basica.BasDocCTR>() + @"
                ";
				
				Retorno = objDados.fnExecutaComando<basDocCTR.Basica.BasDocCTR>(Comando);
			}
			catch(ExcecaoBancoDados ex)
			{
				// The foiLida code is treated as "nothing to return": the caller gets an empty
				// list, not an error.
				if(ex.Codigo == ExcecaoBancoDados.enmCodigoExecao.foiLida)
				{
					Retorno = new List<basDocCTR.Basica.BasDocCTR>();
				}
				else
				{
					// Other codes become a plain Exception whose message starts with the code's
					// integer value. Example: code 7 with message "x" gives "7 - x".
					throw new Exception((int)ex.Codigo + " - " + ex.Mensagem);
				}
			}
			catch(Exception ex)
			{
				throw ex;
			}
			return Retorno;
		}

		public List<basDocCTR.Basica.BasDocCTR> ConsultaTodos(int limite)
		{
			try
			{
				// The limit goes into the text as an integer. Example: 50 gives "Select top 50
				// ..." on SQL Server.
				if (objDados.TipoBanco == Dados.enmTipoBanco.SqlServer)
				{
				Comando = string.Format(@"Select top {0}
                                 {1}
                From
                                 {2}
                ", limite, Dados.GetColumns<basDocCTR.Basica.BasDocCTR>(), Dados.GetTableName<BasDocCTR>());
				}
				else if (objDados.TipoBanco == Dados.enmTipoBanco.MySql)
				{
					Comando = string.Format(
					@"Select
                                 {1}
                From
                                 {2}
                Limit {0}
                ", limite, Dados.GetColumns<basDocCTR.Basica.BasDocCTR>(), Dados.GetTableName<BasDocCTR>());
				}
				else
				{
					Comando = string.Format(
					@"Select
                                 {1}
                From
                                 {2}
                Where ROWNUM <= {0}
                ", limite, Dados.GetColumns<basDocCTR.Basica.BasDocCTR>(), Dados.GetTableName<BasDocCTR>());
				}
				
				Retorno = objDados.fnExecutaComando<basDocCTR.Basica.BasDocCTR>(Comando);
			}
			catch(ExcecaoBancoDados ex)
			{
				if(ex.Codigo == ExcecaoBancoDados.enmCodigoExecao.foiLida)
				{
					Retorno = new List<basDocCTR.Basica.BasDocCTR>();
				}
				else
				{
					throw new Exception((int)ex.Codigo + " - " + ex.Mensagem);
				}
			}
			catch(Exception ex)
			{
				throw ex;
			}
			return Retorno;
		}
		
		public List<basDocCTR.Basica.BasDocCTR> Consulta01( 
			int iDCONTRATO)
		{
			try
			{
				// The dictionary key is the name used in the SQL text without the "@" prefix.
				Dictionary<string,object> parametros = new Dictionary<string, object>();
				
				parametros.Add("IDCONTRATO", iDCONTRATO);
				
				Comando = @"Select
                                 " + Dados.GetColumns<basDocCTR.Basica.BasDocCTR>() + @"
                From
                                 " + Dados.GetTableName<basDocCTR.Basica.BasDocCTR>() + @"
                Where
                           IDCONTRATO = @IDCONTRATO                    
                ";
				
				Retorno = objDados.fnExecutaComando<basDocCTR.Basica.BasDocCTR>(Comando, parametros);
			}
			catch(ExcecaoBancoDados ex)
			{
				if(ex.Codigo == ExcecaoBancoDados.enmCodigoExecao.foiLida)
				{
					Retorno = new List<basDocCTR.Basica.BasDocCTR>();
				}
				else
				{
					throw new Exception((int)ex.Codigo + " - " + ex.Mensagem);
				}
			}
			catch(Exception ex)
			{
				throw ex;
			}
			return Retorno;
		}
		
		public List<basDocCTR.Basica.BasDocCTR> Consulta01( 
			int gRPEMPRESA,
			int eMPRESA,
			int iDCONTRATO)
		{
			try
			{
				Dictionary<string,object> parametros = new Dictionary<string, object>();
				
				// All three keys are required, because the text filters on company group, company
				// and contract together.
				parametros.Add("GRPEMPRESA", gRPEMPRESA);
				parametros.Add("EMPRESA", eMPRESA);
				parametros.Add("IDCONTRATO", iDCONTRATO);
				
				Comando = @"Select
                                 " + Dados.GetColumns<basDocCTR.Basica.BasDocCTR>() + @"
                From
                                 " + Dados.GetTableName<basDocCTR.Basica.BasDocCTR>() + @"
                Where
                           GRPEMPRESA = @GRPEMPRESA
                           and EMPRESA = @EMPRESA
                           and IDCONTRATO = @IDCONTRATO                    
                ";
				
				Retorno = objDados.fnExecutaComando<basDocCTR.Basica.BasDocCTR>(Comando, parametros);
			}
			catch(ExcecaoBancoDados ex)
			{
				if(ex.Codigo == ExcecaoBancoDados.enmCodigoExecao.foiLida)
				{
					Retorno = new List<basDocCTR.Basica.BasDocCTR>();
				}
				else
				{
					throw new Exception((int)ex.Codigo + " - " + ex.Mensagem);
				}
			}
			catch(Exception ex)
			{
				throw ex;
			}
			return Retorno;
		}
		
		public void Alterar(basDocCTR.Basica.BasDocCTR entrada)
		{
			try
			{
				// The WHERE clause reads @GRPEMPRESA, @EMPRESA and @IDCONTRATO, so those must be
				// among the parameters built from entrada.
				Dictionary<string,object> parametros = 
					Dados.GetParameters<basDocCTR.Basica.BasDocCTR>(entrada);
			
				// Matches on company group, company and contract id, so only that contract's row
				// gets the values.
				Comando = @"Update " + Dados.GetTableName<basDocCTR.Basica.BasDocCTR>() + @"
                SET
                    " + Dados.GetColumnsForUpdate<basDocCTR.Basica.BasDocCTR>() + @"
                Where
                           GRPEMPRESA = @GRPEMPRESA
                           and EMPRESA = @EMPRESA
                           and IDCONTRATO = @IDCONTRATO
                ";
				
				objDados.sbExecutaComando(Comando, parametros);
				// Committed at once, so the update is kept even if the caller's next step fails.
				objDados.sbFazCommit();
			}
			catch(ExcecaoBancoDados ex)
			{
				// NegDocCTR.Persistir reads this message. When the code's integer starts with 23,
				// it falls back to Inserir.
				throw new Exception((int)ex.Codigo + " - " + ex.Mensagem);
			}
			catch(Exception ex)
			{
				throw ex;
			}
		}

		public void AlterarDocume(basDocCTR.Basica.BasDocCTR entrada)
		{
			try
			{
				// Only text columns go in as parameters. The "" + value form turns a null property
				// into an empty string.
				Dictionary<string,object> parametros = new Dictionary<string, object>();
				parametros.Add("CENTRO_CUSTO", "" + entrada.CENTRO_CUSTO);
				parametros.Add("RESFRETE", "" + entrada.RESFRETE);
				parametros.Add("LOCALICMS", "" + entrada.LOCALICMS);
				parametros.Add("OBS", "" + entrada.OBS);
				parametros.Add("DTATU", "" + entrada.DTATU);
				parametros.Add("HRATU", "" + entrada.HRATU);
				parametros.Add("USUARIO", "" + entrada.USUARIO);

				// Numeric columns are concatenated into the SQL text through ToString. The SET
				// list also rewrites GRPEMPRESA and EMPRESA themselves.
				Comando = "UPDATE " + Dados.GetTableName<BasDocCTR>();
				Comando = Comando + " SET GRPEMPRESA = " + entrada.GRPEMPRESA.ToString();
				Comando = Comando + ", EMPRESA = " + entrada.EMPRESA.ToString();
				Comando = Comando + ", CODCADVEND = " + entrada.CODCADVEND.ToString();
				Comando = Comando + ", CODCADTRANSP = " + entrada.CODCADTRANSP.ToString();
				Comando = Comando + ", CENTRO_CUSTO = @CENTRO_CUSTO";
				Comando = Comando + ", TPMOV = " + entrada.TPMOV.ToString();
				Comando = Comando + ", CODCADREP = " + entrada.CODCADREP.ToString();
				Comando = Comando + ", DPTO = " + entrada.DPTO.ToString();
				Comando = Comando + ", NATOPER = " + entrada.NATOPER.ToString();
				Comando = Comando + ", RESFRETE = @RESFRETE";
				Comando = Comando + ", LOCALICMS = @LOCALICMS";
				Comando = Comando + ", OBS = @OBS";
				Comando = Comando + ", DTATU = @DTATU";
				Comando = Comando + ", HRATU = @HRATU";
				Comando = Comando + ", USUARIO = @USUARIO ";
				// Like Alterar, this one also filters by EMPRESA.
				Comando = Comando + "  WHERE IDCONTRATO = " + entrada.IDCONTRATO.ToString();
				// Unlike Alterar, GRPEMPRESA is not in the filter, so rows with the same contract
				// id and company in other company groups are updated too.
				Comando = Comando + "  AND EMPRESA = " + entrada.EMPRESA.ToString();
				objDados.sbExecutaComando(Comando, parametros);
				objDados.sbFazCommit();
			}
			catch(ExcecaoBancoDados ex)
			{
				throw new Exception((int)ex.Codigo + " - " + ex.Mensagem);
			}
			catch(Exception ex)
			{
				throw ex;
			}
		}

		public void Inserir(basDocCTR.Basica.BasDocCTR entrada)
		{
			try
			{
				// Same text parameters as AlterarDocume, plus the creation date and time.
				Dictionary<string,object> parametros = new Dictionary<string, object>();
				parametros.Add("CENTRO_CUSTO", "" + entrada.CENTRO_CUSTO);
				parametros.Add("RESFRETE", "" + entrada.RESFRETE);
				parametros.Add("LOCALICMS", "" + entrada.LOCALICMS);
				parametros.Add("OBS", "" + entrada.OBS);
				parametros.Add("DTINC", "" + entrada.DTINC);
				parametros.Add("HRINC", "" + entrada.HRINC);
				parametros.Add("DTATU", "" + entrada.DTATU);
				parametros.Add("HRATU", "" + entrada.HRATU);
				parametros.Add("USUARIO", "" + entrada.USUARIO);

				// Values are positional, so the 18 entries below must follow the column order that
				// GetColumnsForInsert produces.
				Comando = @"Insert into " + Dados.GetTableName<basDocCTR.Basica.BasDocCTR>() + @" (
                    " + Dados.GetColumnsForInsert<basDocCTR.Basica.BasDocCTR>() + @"
                )Values(";
				
				Comando = Comando + entrada.GRPEMPRESA.ToString() + ", ";
				Comando = Comando + entrada.EMPRESA.ToString() + ", ";
				Comando = Comando + entrada.IDCONTRATO.ToString() + ", ";
				Comando = Comando + entrada.CODCADREP.ToString() + ", ";
				Comando = Comando + entrada.CODCADVEND.ToString() + ", ";
				Comando = Comando + entrada.CODCADTRANSP.ToString() + ", ";
				Comando = Comando + entrada.DPTO.ToString() + ", ";
				Comando = Comando + "@CENTRO_CUSTO, ";
				Comando = Comando + entrada.TPMOV.ToString() + ", ";
				Comando = Comando + entrada.NATOPER.ToString() + ", ";
				Comando = Comando + "@RESFRETE, ";
				Comando = Comando + "@LOCALICMS, ";
				Comando = Comando + "@OBS, ";
				Comando = Comando + "@DTINC, ";
				Comando = Comando + "@HRINC, ";
				Comando = Comando + "@DTATU, ";
				Comando = Comando + "@HRATU, ";
				Comando = Comando + "@USUARIO) ";

				objDados.sbExecutaComando(Comando, parametros);
				// Commits right after the insert, as the update methods do.
				objDados.sbFazCommit();
			}
			catch(ExcecaoBancoDados ex)
			{
				throw new Exception((int)ex.Codigo + " - " + ex.Mensagem);
			}
			catch(Exception ex)
			{
				throw ex;
			}
		}
	}
}
