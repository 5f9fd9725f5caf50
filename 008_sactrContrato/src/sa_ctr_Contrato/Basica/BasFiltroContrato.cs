using System.Windows.Forms;
using sa_glo_Componentes;

namespace sa_ctr_Contrato.Basica
{
    /// <summary>
    /// Search criteria for the contract list. Each group of fields is paired with a Habilitar flag,
    /// and every flag starts false, so a new instance switches all those groups off.
    /// </summary>
    public class BasFiltroContrato
    {
        // Contratos
        public int IDCONTRATOINI { get; set; } // Identificador do Contrato Inicial
        /// <summary>
        /// Both range ends start at 0. What a 0 range means is left to the code that reads this
        /// filter.
        /// </summary>
        public int IDCONTRATOFIM { get; set; } // Identificador do Contrato Final

        /// <summary>
        /// This is a text range on the contract identifier, kept separately from the numeric
        /// IDCONTRATO range above.
        /// </summary>
        public string IDENTIFICADORINI { get; set; } // Identificador do Contrato Inicial
        public string IDENTIFICADORFIM { get; set; } // Identificador do Contrato Final

        // Tipo
        public bool HabilitarTpContrato { get; set; } // Habilitar/Desabilitar os campos referentes ao Tipo do Contrato
        public int TPCONTRATO { get; set; } // Tipo do Contrato

        // Datas de Inicio
        public bool HabilitarDataInicio { get; set; } // Habilitar/Desabilitar os campos referentes às Datas de Inicio
        /// <summary>
        /// Dates are held as strings and start empty, so an unset date is "" and never null.
        /// </summary>
        public string DTINICIOINI { get; set; } // Data Inicial de Inicio
        public string DTINICIOFIM { get; set; } // Data Final de Inicio

        // Datas de Vencimento
        public bool HabilitarDataVencimento { get; set; } // Habilitar/Desabilitar os campos referentes às Datas de Vencimento
        public string DTVENCINI { get; set; } // Data de Vencimento Inicial 
        public string DTVENCFIM { get; set; } // Data de Vencimento Final
        
        // Datas de Emissão
        public bool HabilitarDataEmissao { get; set; } // Habilitar/Desabilitar os campos referentes às Datas de Emissão
        public string DTPRXEMISFATINI { get; set; } // Data de Emissão Inicial 
        public string DTPRXEMISFATFIM { get; set; } // Data de Emissão Final

        // Datas de Cancelamento
        public bool HabilitarDataCancelamento { get; set; } // Habilitar/Desabilitar os campos referentes às Datas de Cancelamento
        public string DTCANCINI { get; set; } // Data de Cancelamento Inicial 
        public string DTCANCFIM { get; set; } // Data de Cancelamento Final
        
        // Status
        public bool HabilitarStatus { get; set; } // Habilitar/Desabilitar os campos referentes ao Status
        public int STATUS { get; set; } // Status do Contrato

        // Datas de Reajuste
        public bool HabilitarDataReajuste { get; set; } // Habilitar/Desabilitar os campos referentes às Datas de Reajuste
        public string DTPRXREAJUSTEINI { get; set; } // Data Inicial de Reajuste
        public string DTPRXREAJUSTEFIM { get; set; } // Data Final de Reajuste
        
        /// <summary>
        /// The customer fields have no Habilitar flag of their own. Empty text and code 0 are their
        /// unset values.
        /// </summary>
        public string RazaoSocialCliente { get; set; } // Razão Social do Cliente
        public int CODCADFORCLI { get; set; } // Código do Cliente/Fornecedor
        
        /// <summary>
        /// This sets every property explicitly so that string fields start as "" rather than null.
        /// </summary>
        public BasFiltroContrato()
        {
            IDCONTRATOINI = 0;
            IDCONTRATOFIM = 0;
            IDENTIFICADORINI = "";
            IDENTIFICADORFIM = "";
            HabilitarTpContrato = false;
            TPCONTRATO = 0;
            HabilitarDataInicio = false;
            DTINICIOINI = "";
            DTINICIOFIM = "";
            HabilitarDataVencimento = false;
            DTVENCINI = "";
            DTVENCFIM = "";
            HabilitarDataEmissao = false;
            DTPRXEMISFATINI = "";
            DTPRXEMISFATFIM = "";
            HabilitarDataCancelamento = false;
            DTCANCINI = "";
            DTCANCFIM = "";
            HabilitarStatus = false;
            STATUS = 0;
            HabilitarDataReajuste = false;
            DTPRXREAJUSTEINI = "";
            DTPRXREAJUSTEFIM = "";
            CODCADFORCLI = 0;
            RazaoSocialCliente = "";
        }
    }
}
