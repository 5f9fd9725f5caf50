/*
 * Declares storage for BasDocCTR records: listings, lookup by contract id alone or with company
 * group and company, two update methods, Alterar and AlterarDocume, insert and Dispose.
 */
using System;
using System.Collections.Generic;
using basDocCTR.Basica;

namespace basDocCTR.Camadas.Repositorio
{
    public interface IRepBasDocCTR
    {

        List<BasDocCTR> ConsultaTodos();

        List<BasDocCTR> ConsultaTodos(Int32 limite);

        List<BasDocCTR> Consulta01(Int32 iDCONTRATO);

        List<BasDocCTR> Consulta01(Int32 gRPEMPRESA, Int32 eMPRESA, Int32 iDCONTRATO);

        void Alterar(BasDocCTR entrada);

        void AlterarDocume(BasDocCTR entrada);

        void Inserir(BasDocCTR entrada);

        void Dispose();

    }
}
