/*
 * Business layer for contract document records. Each constructor stores a connection id, tries to
 * take the shared configuration lock through sbLock, and then asks FacBasDocCTR for a repository;
 * the constructor's parameter set picks the matching factory overload. Query methods pass straight
 * through to that repository. Persistir tries an update first and inserts only when the wrapped
 * error code starts with "23". Dispose releases the repository and then any lock this instance
 * took, and the finalizer calls Dispose too, so the lock stays held until one of them runs.
 */
using System;
using System.Collections.Generic;
using BancoDados;
using Configuracao;

using basDocCTR.Basica;
using basDocCTR.Camadas.Repositorio;

namespace basDocCTR.Camadas.Negocio
{
	public class NegDocCTR
	{
		/// <summary>
		/// Created once in the constructor and set to null by Dispose, so any query or write called
		/// after Dispose hits a null reference.
		/// </summary>
		IRepBasDocCTR objRepositorio;
		
		/// <summary>
		/// Token returned by fnAtivarLock, or empty when another holder already had the lock;
		/// Dispose releases the lock only when this is non-empty.
		/// </summary>
		string strLockConfig;
		/// <summary>
		/// Connection id from the constructor, or 0 for overloads that take none.
		/// </summary>
		int intIdConexao;
		
		/// <summary>
		/// Each overload matches the FacBasDocCTR.Construir overload with the same trailing
		/// parameters. Values an overload does not receive (server, database, credentials, database
		/// type) are filled in by the factory from a default Dados.
		/// </summary>
		public NegDocCTR(	
			int Empresa,
			string Usuario,
			string Servidor, 
			string Banco, 
			string UsuarioBanco, 
			string SenhaBanco, 
			int IdConexao, 
			Dados.enmTipoBanco TipoBanco
		)
		{
			intIdConexao = IdConexao;
			// The lock is taken before the repository is built, so the configuration is already
			// cleared and locked when the factory runs.
			sbLock(Empresa, Usuario);
			
			objRepositorio = 
				FacBasDocCTR.Construir( 
					Servidor, 
					Banco, 
					UsuarioBanco, 
					SenhaBanco, 
					IdConexao,
					TipoBanco
				);
		}
		
		public NegDocCTR( 
			int Empresa, 
			string Usuario,
			string Servidor, 
			string Banco, 
			string UsuarioBanco, 
			string SenhaBanco, 
			Dados.enmTipoBanco TipoBanco
		)
		{
			intIdConexao = 0;
			sbLock(Empresa, Usuario);
			
			objRepositorio = 
				FacBasDocCTR.Construir( 
					Servidor, 
					Banco, 
					UsuarioBanco, 
					SenhaBanco, 
					TipoBanco
				);
		}
		
		public NegDocCTR( 
			int Empresa,
			string Usuario,
			string Servidor, 
			string Banco, 
			string UsuarioBanco, 
			string SenhaBanco
		)
		{
			intIdConexao = 0;
			sbLock(Empresa, Usuario);
			
			objRepositorio = 
				FacBasDocCTR.Construir( 
					Servidor, 
					Banco, 
					UsuarioBanco, 
					SenhaBanco
				);
		}
		
		public NegDocCTR( 
			int Empresa,
			string Usuario,
			string Servidor, 
			string Banco, 
			string UsuarioBanco, 
			string SenhaBanco, 
			int IdConexao
		)
		{
			intIdConexao = IdConexao;
			sbLock(Empresa, Usuario);
			
			objRepositorio = 
				FacBasDocCTR.Construir( 
					Servidor, 
					Banco, 
					UsuarioBanco, 
					SenhaBanco, 
					IdConexao
				);
		}
		
		public NegDocCTR( 
			int Empresa,
			string Usuario,
			string Servidor, 
			string Banco, 
			int IdConexao
		)
		{
			intIdConexao = IdConexao;
			sbLock(Empresa, Usuario);
			
			objRepositorio = 
				FacBasDocCTR.Construir( 
					Servidor, 
					Banco, 
					IdConexao
				);
		}
		
		public NegDocCTR( 
			int Empresa,
			string Usuario,
			string Servidor, 
			string Banco
		)
		{
			intIdConexao = 0;
			sbLock(Empresa, Usuario);
			
			objRepositorio = 
				FacBasDocCTR.Construir( 
					Servidor, 
					Banco
				);
		}

		/// <summary>
		/// Only the connection id is given; the factory takes server, database, credentials and
		/// type from a default Dados.
		/// </summary>
		public NegDocCTR( 
			int Empresa,
			string Usuario,
			int IdConexao
		)
		{
			intIdConexao = IdConexao;
			sbLock(Empresa, Usuario);
			
			objRepositorio = 
				FacBasDocCTR.Construir( 
					IdConexao
				);
		}
		
		public NegDocCTR( 
			int Empresa,
			string Usuario,
			Dados.enmTipoBanco TipoBanco
		)
		{
			intIdConexao = 0;
			sbLock(Empresa, Usuario);
			
			objRepositorio = 
				FacBasDocCTR.Construir( 
					TipoBanco
				);
		}
		
		public NegDocCTR( 
			int Empresa,
			string Usuario
		)
		{
			intIdConexao = 0;
			sbLock(Empresa, Usuario);
			
			objRepositorio = 
				FacBasDocCTR.Construir();
		}
		
		/// <summary>
		/// Runs Dispose, which releases the lock and the repository, when the caller has not.
		/// </summary>
		~NegDocCTR()
		{
			// Safe to run after an explicit Dispose, because that call left the repository null
			// and the token empty, so nothing is released twice.
			Dispose();
		}
		
		/// <summary>
		/// Clears and locks the configuration for the company and user only when no lock is active.
		/// Otherwise it records an empty string, so Dispose releases nothing.
		/// </summary>
		public void sbLock(
			int Empresa,
			string Usuario
		)
		{
			// Reset first so that an instance which finds the lock already active records no token
			// and never releases someone else's lock.
			strLockConfig = "";
			if (!Configuracao.Config.LockAtivo)
			{
				// The configuration is cleared only by the instance that goes on to take the lock.
				Configuracao.Config.sbLimparConfig(Empresa, Usuario);
				strLockConfig = Configuracao.Config.fnAtivarLock();
			}
		}		

		public void Dispose()
		{
			try
			{
				// The null check and the reset below make a repeated Dispose a no-op for the
				// repository.
				if (objRepositorio != null)
				{
					objRepositorio.Dispose();
					objRepositorio = null;
				}
			}
			catch(Exception)
			{
				
			}
			finally
			{
				// Runs even when disposing the repository failed, so the lock is still released.
				if (!string.IsNullOrEmpty(strLockConfig))
				{
					Configuracao.Config.sbDesativarLock(strLockConfig);
					strLockConfig = "";
				}
			}
		}
		
		public List<basDocCTR.Basica.BasDocCTR> ConsultaTodos()
		{
			return objRepositorio.ConsultaTodos();
		}

		/// <summary>
		/// The limit is written into the SQL text as a row cap. Its form depends on the database
		/// type.
		/// </summary>
		public List<basDocCTR.Basica.BasDocCTR> ConsultaTodos(int p_intLimite)
		{
			return objRepositorio.ConsultaTodos(p_intLimite);
		}
		
		public List<basDocCTR.Basica.BasDocCTR> Consulta01(int iDCONTRATO)
		{
			return objRepositorio.Consulta01(iDCONTRATO);
		}
		
		public List<basDocCTR.Basica.BasDocCTR> Consulta01(int gRPEMPRESA, int eMPRESA, int iDCONTRATO)
		{
			return objRepositorio.Consulta01(gRPEMPRESA, eMPRESA, iDCONTRATO);
		}
		
		/// <summary>
		/// Upsert by trial: the repository's Alterar rewraps database errors as "code - message".
		/// If that text has at least 3 characters and starts with "23", the entry is inserted
		/// instead. For example, "23 - x" leads to Inserir, while "5 - x" or a 2-character message
		/// is rethrown.
		/// </summary>
		public void Persistir(basDocCTR.Basica.BasDocCTR entrada)
		{
			try
			{
				objRepositorio.Alterar(entrada);
			}
			catch (Exception ex)
			{				
				if (ex.Message.Length >= 3 ? ex.Message.Substring(0, 2) == "23" : false)
				{
					try
					{
						objRepositorio.Inserir(entrada);
					}
					catch(Exception ex2)
					{
						throw ex2;
					}
				}
				else
				{
					throw ex;
				}
			}

		}
		
		/// <summary>
		/// Calls the repository's AlterarDocume, not its Alterar. That update matches rows on
		/// IDCONTRATO and EMPRESA and writes a fixed list of columns.
		/// </summary>
		public void Alterar(basDocCTR.Basica.BasDocCTR entrada)
		{
			objRepositorio.AlterarDocume(entrada);
		}
		
		public void Inserir(basDocCTR.Basica.BasDocCTR entrada)
		{
			objRepositorio.Inserir(entrada);
		}
	}
}
