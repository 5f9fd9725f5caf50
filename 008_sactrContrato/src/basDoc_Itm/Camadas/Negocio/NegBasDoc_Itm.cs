/*
 * Wraps a BasDoc_Itm repository with a configuration lock. Each constructor that receives a
 * company and user first calls sbLock, then asks FacBasDoc_Itm for a repository built from
 * whichever connection details it was given. Every query and write method forwards to that
 * repository. The lock token stays in strLockConfig until Dispose hands it back to Config and
 * closes the repository. Persistir adds one rule on top: it falls back from update to insert by
 * reading the error text the repository produces.
 */
using System;
using System.Collections.Generic;
using BancoDados;
using basDoc_Itm.Camadas.Repositorio;
using basDoc_Itm.Basica;
using Configuracao;

namespace basDoc_Itm.Camadas.Negocio
{
    public class NegBasDoc_Itm
    {
        /// <summary>
        /// Set by every constructor and nulled by Dispose; all data methods call through it, so
        /// none of them may run after Dispose.
        /// </summary>
        private IRepBasDoc_Itm objRepositorio;
        /// <summary>
        /// Token returned by Config.fnAtivarLock, or empty when this instance found a lock already
        /// active and so owns none; Dispose releases it only when it is non-empty.
        /// </summary>
        private string strLockConfig;
        private int intIdConexao;

        /// <summary>
        /// Every constructor that takes Empresa and Usuario follows the same order: record
        /// IdConexao (0 where none is passed), call sbLock, then build the repository with the
        /// matching FacBasDoc_Itm.Construir overload.
        /// </summary>
        public NegBasDoc_Itm(int Empresa, string Usuario, string Servidor, string Banco, string UsuarioBanco, string SenhaBanco,  int IdConexao,
           Dados.enmTipoBanco TipoBanco)
        {
            intIdConexao = IdConexao;
            sbLock(Empresa, Usuario);
            objRepositorio = FacBasDoc_Itm.Construir(Servidor, Banco, UsuarioBanco, SenhaBanco, IdConexao, TipoBanco);
        }
        public NegBasDoc_Itm(int Empresa, string Usuario, string Servidor, string Banco, string UsuarioBanco, string SenhaBanco, 
            Dados.enmTipoBanco TipoBanco)
        {
            intIdConexao = 0;
            sbLock(Empresa, Usuario);
            objRepositorio = FacBasDoc_Itm.Construir(Servidor, Banco, UsuarioBanco, SenhaBanco, TipoBanco);
        }
        public NegBasDoc_Itm(int Empresa, string Usuario, string Servidor, string Banco, string UsuarioBanco, string SenhaBanco)
        {
            intIdConexao = 0;
            sbLock(Empresa, Usuario);
            objRepositorio = FacBasDoc_Itm.Construir(Servidor, Banco, UsuarioBanco, SenhaBanco);
        }
        public NegBasDoc_Itm(int Empresa, string Usuario, string Servidor, string Banco, string UsuarioBanco, string SenhaBanco, int IdConexao)
        {
            intIdConexao = IdConexao;
            sbLock(Empresa, Usuario);
            objRepositorio = FacBasDoc_Itm.Construir(Servidor, Banco, UsuarioBanco, SenhaBanco, IdConexao);
        }
        public NegBasDoc_Itm(int Empresa, string Usuario, string Servidor, string Banco, int IdConexao)
        {
            intIdConexao = IdConexao;
            sbLock(Empresa, Usuario);
            objRepositorio = FacBasDoc_Itm.Construir(Servidor, Banco, IdConexao);
        }

        public NegBasDoc_Itm(int Empresa, string Usuario, string Servidor, string Banco)
        {
            intIdConexao = 0;
            sbLock(Empresa, Usuario);
            objRepositorio = FacBasDoc_Itm.Construir(Servidor, Banco);
        }
        public NegBasDoc_Itm(int Empresa, string Usuario, int IdConexao)
        {
            intIdConexao = IdConexao;
            sbLock(Empresa, Usuario);
            objRepositorio = FacBasDoc_Itm.Construir(IdConexao);
        }
        public NegBasDoc_Itm(int Empresa, string Usuario, Dados.enmTipoBanco TipoBanco)
        {
            intIdConexao = 0;
            sbLock(Empresa, Usuario);
            objRepositorio = FacBasDoc_Itm.Construir(TipoBanco);
        }

        public NegBasDoc_Itm(int Empresa, string Usuario)
        {
            intIdConexao = 0;
            sbLock(Empresa, Usuario);
            objRepositorio = FacBasDoc_Itm.Construir();
        }

        /// <summary>
        /// The parameterless constructor never calls sbLock, so strLockConfig is still null here
        /// and no lock is released. It builds the default repository after Dispose.
        /// </summary>
        public NegBasDoc_Itm()
        {
            if (!string.IsNullOrEmpty(strLockConfig))
            {
                Config.sbDesativarLock(strLockConfig);
            }
            Dispose();
            objRepositorio = FacBasDoc_Itm.Construir();
        }
        public void sbLock(int Empresa, string Usuario)
        {
            // Cleared first so that an instance which does not take the lock holds no token for
            // Dispose to release.
            strLockConfig = "";
            // A lock is taken only when Config.LockAtivo is false. In that case the configuration
            // for this company and user is reset before activation and the returned token is kept.
            // When a lock is already active, nothing is reset and this instance owns no token.
            if (!Configuracao.Config.LockAtivo)
            {
                Configuracao.Config.sbLimparConfig(Empresa, Usuario);
                strLockConfig = Configuracao.Config.fnAtivarLock();
            }
        }


        public void Dispose()
        {
            // Exceptions from either step are swallowed, so Dispose never throws.
            try
            {
                // The lock is released before the repository is closed; both fields are then
                // cleared so a second Dispose call does nothing.
                if (!string.IsNullOrEmpty(strLockConfig))
                {
                    Config.sbDesativarLock(strLockConfig);
                    strLockConfig = "";
                }
                if (objRepositorio != null)
                {
                    objRepositorio.Dispose();
                    objRepositorio = null;
                }
            }
            catch (Exception)
            {
            }
        }
        public List<BasDoc_Itm> ConsultaTodos()
        {
            return objRepositorio.ConsultaTodos();
        }
        public List<BasDoc_Itm> ConsultaTodos(int p_intLimite)
        {
            return objRepositorio.ConsultaTodos(p_intLimite);
        }

        public List<BasDoc_Itm> Consulta01(int iDCONTRATO, int iTEM)
        {
            return objRepositorio.Consulta01(iDCONTRATO,iTEM);
        }
        public List<BasDoc_Itm> Consulta01(int gRPEMPRESA, int eMPRESA, int iDCONTRATO, string cODMAT)
        {
            return objRepositorio.Consulta01(gRPEMPRESA, eMPRESA, iDCONTRATO, cODMAT);
        }
        public List<BasDoc_Itm> Consulta02(int GRPEmpresa, int Empresa, int IdContrato)
        {
            return objRepositorio.Consulta02(GRPEmpresa, Empresa, IdContrato);
        }
        public string ItemICMS(string Empresa, string Codigo)
        {
            return objRepositorio.ItemICMS(Empresa, Codigo);
        }

        public void Persistir(BasDoc_Itm entrada)
        {
            try
            {

                // Update is tried first. The repository wraps database errors as an Exception
                // whose message is the numeric error code, then " - ", then the text.
                objRepositorio.Alterar(entrada);
            }
            catch (Exception ex)
            {
                // A message shorter than three characters cannot hold a code followed by the
                // separator, so it is rethrown as it is.
                if (ex.Message.Length >= 3)
                {
                    // Only a message whose first two characters are "23" switches to Inserir: "23
                    // - ..." inserts the same entity, while "5 - ..." or any other text is
                    // rethrown.
                    if (ex.Message.Substring(0, 2) == "23")
                    {
                        try
                        {
                            // An insert failure propagates to the caller, and the original update
                            // error is dropped.
                            objRepositorio.Inserir(entrada);
                        }
                        catch (Exception ex1)
                        {
                            throw ex1;
                        }
                    }
                    else throw ex;

                }
                else throw ex;
            }
        }

        public void Alterar(BasDoc_Itm entrada)
        {
            objRepositorio.Alterar(entrada);
        }
        public void Inserir(BasDoc_Itm entrada)
        {
            objRepositorio.Inserir(entrada);
        }

        public BasDoc_Itm ConsultaUNDMAT(string CodItem, int Empresa, int GRPEmpresa)
        {
            return objRepositorio.ConsultaUNDMAT(CodItem, Empresa, GRPEmpresa);
        }
        public void Deletar(BasDoc_Itm entrada)
        {
            objRepositorio.Deletar(entrada);
        }
    }
}
