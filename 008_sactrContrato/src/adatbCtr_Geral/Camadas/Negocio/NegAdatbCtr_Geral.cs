/*
 * Wraps a contract-data repository behind a business object that also manages a configuration
 * lock. Each constructor first calls sbLock, which may take the lock for the given company and
 * user. It then asks FacAdatbCtr_Geral for a repository matching whichever connection values were
 * supplied. The query and write methods forward to that repository, and Persistir adds an
 * update-then-insert rule on top. Dispose must be called explicitly to release both the repository
 * and any lock this instance took, and after it the forwarding methods can no longer be used.
 */
using System;
using System.Collections.Generic;
using adatbCtr_Geral.Basica;
using adatbCtr_Geral.Camadas.Repositorio;
using sa_ctr_Contrato.Camadas.Apresentacao;
using sa_ctr_Contrato.Basica;

using BancoDados;

namespace adatbCtr_Geral.Camadas.Negocio
{
    public class NegAdatbCtr_Geral
    {
        /// <summary>
        /// Set by every constructor from the factory and set to null by Dispose; any forwarding
        /// method called after that throws NullReferenceException.
        /// </summary>
        private IRepAdatbCtr_Geral objRepositorio;

        /// <summary>
        /// Token returned by fnAtivarLock, non-empty only when this instance turned the lock on;
        /// empty or null means Dispose has no lock to release.
        /// </summary>
        private string strLockConfig;
        /// <summary>
        /// Connection id given to the constructor, or 0 for overloads that take none; 0 is also
        /// what makes the factory build a repository without an id.
        /// </summary>
        private int intIdConexao;


        /// <summary>
        /// All parameterised constructors follow the same order: take the lock, then build the
        /// repository; values an overload omits are filled in by the factory from default settings.
        /// </summary>
        public NegAdatbCtr_Geral(int Empresa, string Usuario, string Servidor, string Banco, string UsuarioBanco, string SenhaBanco, int IdConexao, BancoDados.Dados.enmTipoBanco TipoBanco)
        {
            intIdConexao = IdConexao;
            sbLock(Empresa, Usuario);
            objRepositorio = FacAdatbCtr_Geral.Construir(Servidor, Banco, UsuarioBanco, SenhaBanco, IdConexao, TipoBanco);
        }
        public NegAdatbCtr_Geral(int Empresa, string Usuario, string Servidor, string Banco, string UsuarioBanco, string SenhaBanco, BancoDados.Dados.enmTipoBanco TipoBanco)
        {
            intIdConexao = 0;
            sbLock(Empresa, Usuario);
            objRepositorio = FacAdatbCtr_Geral.Construir(Servidor, Banco, UsuarioBanco, SenhaBanco, TipoBanco);
        }
        public NegAdatbCtr_Geral(int Empresa, string Usuario, string Servidor, string Banco, string UsuarioBanco, string SenhaBanco)
        {
            intIdConexao = 0;
            sbLock(Empresa, Usuario);
            objRepositorio = FacAdatbCtr_Geral.Construir(Servidor, Banco, UsuarioBanco, SenhaBanco);
        }
        public NegAdatbCtr_Geral(int Empresa, string Usuario, string Servidor, string Banco, string UsuarioBanco, string SenhaBanco, int IdConexao)
        {
            intIdConexao = IdConexao;
            sbLock(Empresa, Usuario);
            objRepositorio = FacAdatbCtr_Geral.Construir(Servidor, Banco, UsuarioBanco, SenhaBanco, IdConexao);
        }
        public NegAdatbCtr_Geral(int Empresa, string Usuario, string Servidor, string Banco, int IdConexao)
        {
            intIdConexao = IdConexao;
            sbLock(Empresa, Usuario);
            objRepositorio = FacAdatbCtr_Geral.Construir(Servidor, Banco, IdConexao);
        }
        public NegAdatbCtr_Geral(int Empresa, string Usuario, string Servidor, string Banco)
        {
            intIdConexao = 0;
            sbLock(Empresa, Usuario);
            objRepositorio = FacAdatbCtr_Geral.Construir(Servidor, Banco);
        }
        public NegAdatbCtr_Geral(int Empresa, string Usuario, int IdConexao)
        {
            intIdConexao = IdConexao;
            sbLock(Empresa, Usuario);
            objRepositorio = FacAdatbCtr_Geral.Construir(IdConexao);
        }
        public NegAdatbCtr_Geral(int Empresa, string Usuario, BancoDados.Dados.enmTipoBanco TipoBanco)
        {
            intIdConexao = 0;
            sbLock(Empresa, Usuario);
            objRepositorio = FacAdatbCtr_Geral.Construir(TipoBanco);
        }
        public NegAdatbCtr_Geral(int Empresa, string Usuario)
        {
            intIdConexao = 0;
            sbLock(Empresa, Usuario);
            objRepositorio = FacAdatbCtr_Geral.Construir();
        }
        /// <summary>
        /// sbLock is not called here, so this instance never holds a lock and a later Dispose frees
        /// only the repository, which is built from the default connection settings.
        /// </summary>
        public NegAdatbCtr_Geral()
        {
            if (!string.IsNullOrEmpty(strLockConfig))
            {
                Configuracao.Config.sbDesativarLock(strLockConfig);
            }
            Dispose();
            objRepositorio = FacAdatbCtr_Geral.Construir();
        }

        /// <summary>
        /// The token is reset first so an earlier token is never released twice. The config is
        /// cleared and the lock taken only when no lock is active; if one is already active, this
        /// instance owns nothing and its Dispose leaves that lock in place.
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
        /// Repository and lock are released in separate try blocks so a failure in the first does
        /// not skip the second; all errors are swallowed, so calling this twice is harmless.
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
            try
            {
                if (!string.IsNullOrEmpty(strLockConfig))
                {
                    // The token is copied and the field cleared before releasing, so a repeated
                    // Dispose, or one after a failing sbDesativarLock, does not release the same
                    // token again.
                    string strLock = strLockConfig;
                    strLockConfig = "";
                    Configuracao.Config.sbDesativarLock(strLock);
                }
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// The query methods pass their arguments straight to the repository; filtering, limits and
        /// matching are all done there.
        /// </summary>
        public List<AdatbCtr_Geral> ConsultaTodos(string GrpEmpresa, string Empresa)
        {
            return objRepositorio.ConsultaTodos(GrpEmpresa, Empresa);
        }

        public List<AdatbCtr_Geral> ConsultaTodos(int p_intLimite)
        {
            return objRepositorio.ConsultaTodos(p_intLimite);
        }

        public string fnCodCadUniForCli(string CodCadForCli)
        {
            return objRepositorio.fnCodCadUniForCli(CodCadForCli);
        }

        public List<AdatbCtr_Geral> ConsultaGeral(string GrpEmpresa, int Empresa)
        {
            return objRepositorio.ConsultaGeral(GrpEmpresa, Empresa);
        }

        public List<AdatbCtr_Geral> ConsultaPesquisa(string GrpEmpresa, int Empresa, BasFiltroContrato objFiltros)
        {
            return objRepositorio.ConsultaPesquisa(GrpEmpresa, Empresa,objFiltros);
        }
        public List<AdatbCtr_Geral> Consulta01(int iDCONTRATO)
        {
            return objRepositorio.Consulta01(iDCONTRATO);
        }
        public List<AdatbCtr_Geral> Consulta01(int gRPEMPRESA, int eMPRESA, int iDCONTRATO, string sTATUS)
        {
            return objRepositorio.Consulta01(gRPEMPRESA, eMPRESA, iDCONTRATO, sTATUS);
        }

        public List<AdatbCtr_Geral> Consulta02(int gRPEMPRESA, int eMPRESA, int iDCONTRATO, string iDENTIFICADOR)
        {
            return objRepositorio.Consulta02(gRPEMPRESA, eMPRESA, iDCONTRATO, iDENTIFICADOR);
        }

        public List<AdatbCtr_Geral> Consulta01(int gRPEMPRESA, int eMPRESA, int iDCONTRATO, string iDENTIFICADOR, 
            string dTVENC, string dTCANC, string dTPRXEMISFAT, string dTVENCFAT, int cODCADUNIFORCLI, string sTATUS)
        {
            return objRepositorio.Consulta01(gRPEMPRESA, eMPRESA, iDCONTRATO, iDENTIFICADOR,
            dTVENC, dTCANC, dTPRXEMISFAT, dTVENCFAT, cODCADUNIFORCLI ,sTATUS);
        }
        public List<AdatbCtr_Geral> Consulta01(int gRPEMPRESA, int eMPRESA, int iDCONTRATO, double iDENTIFICADOR_NUM)
        {
            return objRepositorio.Consulta01(gRPEMPRESA, eMPRESA, iDCONTRATO, iDENTIFICADOR_NUM);
        }
        public List<AdatbCtr_Geral> Consulta01(int gRPEMPRESA, int eMPRESA, int iDCONTRATO)
        {
            return objRepositorio.Consulta01( gRPEMPRESA,  eMPRESA,  iDCONTRATO);
        }
        
        /// <summary>
        /// Tries an update first and falls back to an insert only for one kind of update failure;
        /// an exception from the insert propagates to the caller.
        /// </summary>
        public void Persistir(AdatbCtr_Geral entrada)
        {
            try
            {
                objRepositorio.Alterar(entrada);
            }
            catch (Exception exAlterar)
            {
                // The message must be at least 3 characters and start with "23" to trigger the
                // insert: "23xyz" inserts, while a message of exactly "23" or one starting with
                // anything else is rethrown.
                if (exAlterar.Message.Length >= 3)
                {
                    if (exAlterar.Message.Substring(0, 2) == "23")
                    {
                        try
                        {
                            objRepositorio.Inserir(entrada);
                        }
                        catch (Exception exInserir)
                        {
                            throw exInserir;
                        }
                    }
                    else
                    {
                        throw exAlterar;
                    }
                }
                else
                {
                    throw exAlterar;
                }
            }
        }

        public string SASPGLO_HDR(string chave)
        {
            return objRepositorio.fnHDR(chave);
            
        }

        public void InserirContrato(AdatbCtr_Geral Entrada)
        {
            objRepositorio.InserirContrato(Entrada);
        }
        public void AlterarContrato(AdatbCtr_Geral entrada)
        {
            objRepositorio.AlterarContrato(entrada);    
        }

        public void AlterarPublico(AdatbCtr_Geral entrada)
        {
            objRepositorio.AlterarPublico(entrada);
        }

        /// <summary>
        /// Forwards to the repository's AlterarContrato, which is a different call from the
        /// repository Alterar that Persistir uses.
        /// </summary>
        public void Alterar(AdatbCtr_Geral entrada)
        {
            objRepositorio.AlterarContrato(entrada);
        }

        public void AlterarOBSContrato(string OBS, int IDCONTRATO)
        {
            objRepositorio.AlterarOBSContrato(OBS, IDCONTRATO);
        }

        public void Inserir(AdatbCtr_Geral entrada)
        {
            objRepositorio.Inserir(entrada);
        }

        /// <summary>
        /// Static, so it needs no repository or lock; the consultation form is shown modally and
        /// disposed by the using block once closed.
        /// </summary>
        public static void sbChamaTelaConsulta(string GRPEmpresa, int Empresa)
        {
            try
            {
                using (var frmFormulario = new frmConsultaContrato(GRPEmpresa, Empresa))
                {
                    frmFormulario.ShowDialog();
                }
            }
            catch (Exception except)
            {
                throw except;
            }
        }

        /// <summary>
        /// Uses neither the repository nor the lock of this instance; the form is shown modally and
        /// disposed when it closes.
        /// </summary>
        public void sbChamaTelaManutencao(int Empresa, string Usuario)
        {
            try
            {
                using (var frmFormulario = new frmManutencaoContrato(Empresa, Usuario))
                {
                    frmFormulario.ShowDialog();
                }
            }
            catch (Exception except)
            {
                throw except;
            }
        }

    }

}
