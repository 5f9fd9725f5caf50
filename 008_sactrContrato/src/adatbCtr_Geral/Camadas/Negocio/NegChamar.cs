/*
 * Shows frmConsultaContrato modally for the given company group and company; the using block
 * disposes the form once the dialog closes, and any error is rethrown.
 */
using System;
using sa_ctr_Contrato.Camadas.Apresentacao;

namespace adatbCtr_Geral.Camadas.Negocio
{
    public class NegChamar
    {
        public static void sbChamaTelaConsulta(string GRPEmpresa, int Empresa)
        {
            try
            {
                using (var tela = new frmConsultaContrato(GRPEmpresa, Empresa))
                {
                    tela.ShowDialog();
                }
            }
            catch (Exception e)
            {
                throw e;
            }
        }
    }
}
