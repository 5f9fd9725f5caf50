/*
 * Declares storage for BasDoc_Itm records: listings, lookups by contract and item or by company
 * and material code, all items of a contract through Consulta02, update, insert, delete and
 * Dispose.
 */
using System;
using System.Collections.Generic;
using basDoc_Itm.Basica;

namespace basDoc_Itm.Camadas.Repositorio
{
    public interface IRepBasDoc_Itm
    {

        List<BasDoc_Itm> ConsultaTodos();

        List<BasDoc_Itm> ConsultaTodos(Int32 limite);

        List<BasDoc_Itm> Consulta01(Int32 iDCONTRATO, Int32 iTEM);

        List<BasDoc_Itm> Consulta01(Int32 gRPEMPRESA, Int32 eMPRESA, Int32 iDCONTRATO, String cODMAT);

        List<basDoc_Itm.Basica.BasDoc_Itm> Consulta02(Int32 GPREmpresa, Int32 Empresa, Int32 IdContrato);

        /// <summary>
        /// Returns one item rather than a list, and takes Empresa before GPREmpresa, the reverse of
        /// Consulta02.
        /// </summary>
        basDoc_Itm.Basica.BasDoc_Itm ConsultaUNDMAT(String CodItem, Int32 Empresa, Int32 GPREmpresa);

        String ItemICMS(String Empresa, String Codigo);

        void Alterar(BasDoc_Itm entrada);

        void Inserir(BasDoc_Itm entrada);

        void Deletar(BasDoc_Itm entrada);

        void Dispose();

    }
}
