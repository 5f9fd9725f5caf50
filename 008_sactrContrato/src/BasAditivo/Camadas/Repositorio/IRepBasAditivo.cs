/*
 * Declares storage for basAditivo records: listing all, a listing overload that takes limite,
 * lookups by contract and aditivo or by company and contract, update, insert and Dispose.
 */
using System;
using System.Collections.Generic;
using BasAditivo.Basica;

namespace BasAditivo.Camadas.Repositorio
{
    public interface IRepBasAditivo
    {

        List<basAditivo> ConsultaTodos();

        List<basAditivo> ConsultaTodos(Int32 limite);

        List<basAditivo> Consulta01(Int32 iDCONTRATO, Int32 iDADITIVO);

        List<basAditivo> Consulta02(Int32 GRPEmpresa, Int32 Empresa, Int32 IDCONTRATO);

        void Alterar(basAditivo entrada);

        void Inserir(basAditivo entrada);

        void Dispose();

    }
}
