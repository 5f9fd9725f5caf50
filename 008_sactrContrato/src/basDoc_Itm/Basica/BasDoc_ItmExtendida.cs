/*
 * Adds five properties to BasDoc_Itm. Unlike the base properties, they carry no Coluna or
 * JsonProperty attributes.
 */
using BancoDados;
using Newtonsoft.Json;

namespace basDoc_Itm.Basica
{
    public class BasDoc_ItmExtendida : BasDoc_Itm
    {
        public virtual string REC_CODIGO{ get; set; }
        public virtual string REC_DESCRICAO{ get; set; }
		public virtual int MAT_Dispon{ get; set; }
        public virtual int MAT_QtdItAtu{ get; set; }
        public virtual double MAT_PrcItem{ get; set; }
    }
}
