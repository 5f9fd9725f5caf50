/*
 * Declares data access for AdatbCtr_Geral rows: query overloads that return lists filtered by
 * company group, company, contract id and other columns, write methods for whole rows or for OBS
 * alone, and two text lookups. Every query returns a list, so even a lookup by key yields a list.
 */
using System;
using System.Collections.Generic;
using BasAditivo.Basica;
using basDoc_Itm.Basica;
using basDocCTR.Basica;

namespace adatbCtr_Geral.Camadas.Repositorio
{
    public interface IRepAdatbCtr_Geral
    {

        /// <summary>
        /// Company group and company are String here, Int32 in the Consulta01 and Consulta02
        /// overloads, and ConsultaGeral and ConsultaPesquisa take a String group with an Int32
        /// company.
        /// </summary>
        List<adatbCtr_Geral.Basica.AdatbCtr_Geral> ConsultaTodos(String GrpEmpresa, String Empresa);

        List<adatbCtr_Geral.Basica.AdatbCtr_Geral> ConsultaTodos(Int32 limite);

        List<adatbCtr_Geral.Basica.AdatbCtr_Geral> Consulta01(Int32 iDCONTRATO);

        List<adatbCtr_Geral.Basica.AdatbCtr_Geral> Consulta01(Int32 gRPEMPRESA, Int32 eMPRESA, Int32 iDCONTRATO, String sTATUS);

        List<adatbCtr_Geral.Basica.AdatbCtr_Geral> Consulta02(Int32 gRPEMPRESA, Int32 eMPRESA, Int32 iDCONTRATO, String iDENTIFICADOR);

        List<adatbCtr_Geral.Basica.AdatbCtr_Geral> Consulta01(Int32 gRPEMPRESA, Int32 eMPRESA, Int32 iDCONTRATO, String iDENTIFICADOR, String dTVENC, String dTCANC, String dTPRXEMISFAT, String dTVENCFAT, Int32 cODCADUNIFORCLI, String sTATUS);

        List<adatbCtr_Geral.Basica.AdatbCtr_Geral> Consulta01(Int32 gRPEMPRESA, Int32 eMPRESA, Int32 iDCONTRATO, double iDENTIFICADOR_NUM);

        List<adatbCtr_Geral.Basica.AdatbCtr_Geral> Consulta01(Int32 gRPEMPRESA, Int32 eMPRESA, Int32 iDCONTRATO);

        List<adatbCtr_Geral.Basica.AdatbCtr_Geral> ConsultaGeral(String gRPEMPRESA, Int32 eMPRESA);

        List<adatbCtr_Geral.Basica.AdatbCtr_Geral> ConsultaPesquisa(String GrpEmpresa, Int32 Empresa, sa_ctr_Contrato.Basica.BasFiltroContrato objFiltros);

        String fnCodCadUniForCli(String CodCadForCli);

        /// <summary>
        /// The MySQL class overrides this with CALL saspglo_hdr and returns the trimmed Prox_val of
        /// the first result row.
        /// </summary>
        String fnHDR(String Chave);

        void AlterarPublico(adatbCtr_Geral.Basica.AdatbCtr_Geral entrada);

        void AlterarContrato(adatbCtr_Geral.Basica.AdatbCtr_Geral entrada);

        void AlterarOBSContrato(String OBS, Int32 IDCONTRATO);

        void Alterar(adatbCtr_Geral.Basica.AdatbCtr_Geral entrada);

        void InserirContrato(adatbCtr_Geral.Basica.AdatbCtr_Geral entrada);

        void Inserir(adatbCtr_Geral.Basica.AdatbCtr_Geral entrada);

        /// <summary>
        /// A plain method; the interface does not extend IDisposable, so a using statement cannot
        /// release a repository typed as this interface.
        /// </summary>
        void Dispose();

    }
}
