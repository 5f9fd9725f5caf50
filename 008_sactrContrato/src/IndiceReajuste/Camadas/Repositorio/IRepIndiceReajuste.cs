/*
 * Declares storage for basIndiceReajuste records: listing all, a listing overload that takes
 * limite, lookup by cODIGO, update, insert and Dispose.
 */
using System;
using System.Collections.Generic;
using IndiceReajuste.Basica;

namespace IndiceReajuste.Camadas.Repositorio
{
    public interface IRepIndiceReajuste
    {

        List<basIndiceReajuste> ConsultaTodos();

        List<basIndiceReajuste> ConsultaTodos(Int32 limite);

        List<basIndiceReajuste> Consulta01(Int32 cODIGO);

        void Alterar(basIndiceReajuste entrada);

        void Inserir(basIndiceReajuste entrada);

        void Dispose();

    }
}
