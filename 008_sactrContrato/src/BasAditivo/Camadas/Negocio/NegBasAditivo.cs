/*
 * Business layer for contract addenda that wraps one repository chosen by FacBasAditivo. Each
 * numbered constructor first calls sbLock and then asks the factory for a repository, passing as
 * many connection settings as it was given, and the factory fills in the rest from defaults. Reads
 * and writes pass straight to the repository, except Persistir, which tries an update and falls
 * back to an insert. Dispose must be called to close the repository and to release any
 * configuration lock this instance took.
 */
using System;
using System.Collections.Generic;
using BasAditivo.Camadas.Repositorio;
using BasAditivo.Basica;
using BancoDados;

namespace BasAditivo.Camadas.Negocio
{
    public class NegBasAditivo
    {
        #region Atributos
        /// <summary>
        /// Set by every constructor and cleared by Dispose once the repository closes without
        /// error, so calls made after Dispose find it null.
        /// </summary>
        private IRepBasAditivo objRepositorio;
        /// <summary>
        /// Token from Configuracao.Config.fnAtivarLock. It stays "" when the lock was already
        /// active, so only the instance that took the lock releases it.
        /// </summary>
        private string strLockConfig;
        /// <summary>
        /// Connection id handed to the factory; 0 means none was given.
        /// </summary>
        private int intIdConexao;
        #endregion

        #region Construtores
        public NegBasAditivo(int Empresa, string Usuario, string Servidor, string Banco, string UsuarioBanco, string SenhaBanco, int IdConexao, BancoDados.Dados.enmTipoBanco TipoBanco)
        {
            intIdConexao = IdConexao;
            sbLock(Empresa, Usuario);
            objRepositorio = FacBasAditivo.Construir(Servidor, Banco, UsuarioBanco, SenhaBanco, IdConexao, TipoBanco);
        }

        public NegBasAditivo(int Empresa, string Usuario, string Servidor, string Banco, string UsuarioBanco, string SenhaBanco, BancoDados.Dados.enmTipoBanco TipoBanco)
        {
            intIdConexao = 0;
            sbLock(Empresa, Usuario);
            objRepositorio = FacBasAditivo.Construir(Servidor, Banco, UsuarioBanco, SenhaBanco, TipoBanco);
        }

        public NegBasAditivo(int Empresa, string Usuario, string Servidor, string Banco, string UsuarioBanco, string SenhaBanco)
        {
            intIdConexao = 0;
            sbLock(Empresa, Usuario);
            objRepositorio = FacBasAditivo.Construir(Servidor, Banco, UsuarioBanco, SenhaBanco);
        }

        public NegBasAditivo(int Empresa, string Usuario, string Servidor, string Banco, string UsuarioBanco, string SenhaBanco, int IdConexao)
        {
            intIdConexao = IdConexao;
            sbLock(Empresa, Usuario);
            objRepositorio = FacBasAditivo.Construir(Servidor, Banco, UsuarioBanco, SenhaBanco, IdConexao);
        }

        public NegBasAditivo(int Empresa, string Usuario, string Servidor, string Banco, int IdConexao)
        {
            intIdConexao = IdConexao;
            sbLock(Empresa, Usuario);
            objRepositorio = FacBasAditivo.Construir(Servidor, Banco, IdConexao);
        }

        public NegBasAditivo(int Empresa, string Usuario, string Servidor, string Banco)
        {
            intIdConexao = 0;
            sbLock(Empresa, Usuario);
            objRepositorio = FacBasAditivo.Construir(Servidor, Banco);
        }

        public NegBasAditivo(int Empresa, string Usuario, int IdConexao)
        {
            intIdConexao = IdConexao;
            sbLock(Empresa, Usuario);
            objRepositorio = FacBasAditivo.Construir(IdConexao);
        }

        public NegBasAditivo(int Empresa, string Usuario, BancoDados.Dados.enmTipoBanco TipoBanco)
        {
            intIdConexao = 0;
            sbLock(Empresa, Usuario);
            objRepositorio = FacBasAditivo.Construir(TipoBanco);
        }

        public NegBasAditivo(int Empresa, string Usuario)
        {
            intIdConexao = 0;
            sbLock(Empresa, Usuario);
            objRepositorio = FacBasAditivo.Construir();
        }
        #endregion

        /// <summary>
        /// Parameterless constructor: strLockConfig is still null here, so no lock is released. It
        /// builds the default repository after Dispose.
        /// </summary>
        public NegBasAditivo()
        {
            if (!string.IsNullOrEmpty(strLockConfig))
            {
                Configuracao.Config.sbDesativarLock(strLockConfig);
            }
            Dispose();
            objRepositorio = FacBasAditivo.Construir();
        }

        /// <summary>
        /// When no lock is active, this clears the configuration for this company and user, takes
        /// the lock and keeps its token. When the lock is already active, nothing is cleared and
        /// the token stays "", so this instance never releases a lock that another holder took.
        /// </summary>
        public void sbLock(int Empresa, string Usuario)
        {
            strLockConfig = "";
            if (!Configuracao.Config.LockAtivo)
            {
                Configuracao.Config.sbLimparConfig(Empresa, Usuario);
                strLockConfig = Configuracao.Config.fnAtivarLock();
            }
        }

		/// <summary>
		/// Exceptions from closing the repository are swallowed so the finally block still releases
		/// the lock. The token is cleared in finally, so a repeated call never releases the lock
		/// twice.
		/// </summary>
		public void Dispose()
		{
            try
            {
                if (objRepositorio != null)
                {
                    objRepositorio.Dispose();
                    objRepositorio = null;
                }
                
            }
            catch (Exception)
            {
            }
            finally
            {
                if (!string.IsNullOrEmpty(strLockConfig))
                {
                    Configuracao.Config.sbDesativarLock(strLockConfig);
                    strLockConfig = "";
                }
            }
        }

		/// <summary>
		/// Delegates to the repository, which turns the no-rows case into an empty list rather than
		/// an exception.
		/// </summary>
		public List<basAditivo> ConsultaTodos()
		{
			return objRepositorio.ConsultaTodos();
		}

		public List<basAditivo> ConsultaTodos(int p_intLimite)
		{
			return objRepositorio.ConsultaTodos(p_intLimite);
		}

		public List<basAditivo> Consulta01(int iDCONTRATO, int iDADITIVO)
		{
			return objRepositorio.Consulta01(iDCONTRATO, iDADITIVO);
		}

        public List<basAditivo> Consulta02(int GRPEmpresa, int Empresa, int IDCONTRATO)
        {
            return objRepositorio.Consulta02(GRPEmpresa, Empresa, IDCONTRATO);
        }

        /// <summary>
        /// Tries an update first. If that fails with a message starting "23", it inserts instead.
        /// The repository rewords database errors as "code - message", so code 23 gives "23 - ..."
        /// and leads to Inserir, and a code such as 231 matches as well. A message like "5 - ..."
        /// is rethrown. The length test guards Substring, so a message shorter than 3 characters,
        /// even "23", is rethrown unchanged. An error from Inserir goes on to the caller.
        /// </summary>
        public void Persistir(basAditivo entrada)
		{
            try
            {
                objRepositorio.Alterar(entrada);
            }
            catch (Exception e)
            {
                if (e.Message.Length >= 3)
                {
                    if (e.Message.Substring(0, 2) == "23")
                    {
                        try
                        {
                            objRepositorio.Inserir(entrada);
                        }
                        catch (Exception eInterno)
                        {
                            throw eInterno;
                        }
                    }
                    else
                    {
                        throw e;
                    }
                }
                else
                {
                    throw e;
                }
            }
		}

        public void Alterar(basAditivo entrada)
		{
			objRepositorio.Alterar(entrada);
		}

        public void Inserir(basAditivo entrada)
		{
			objRepositorio.Inserir(entrada);
		}
	}
}
