/*
 * Holds one row of ADATBCTR_DOCUME. Its Tabela and Coluna attributes name the table and columns
 * for the data layer, and JsonProperty pins the JSON keys to the same names. The constructor gives
 * every member a start value of zero or an empty string. The serialization helpers turn an
 * instance into JSON and back, and Clone chains them to copy it.
 */
using Newtonsoft.Json;
using BancoDados;

namespace basDocCTR.Basica
{
    [Tabela("ADATBCTR_DOCUME")]
    public class BasDocCTR
    {
        /// <summary>
        /// Text members start as "" rather than null and numeric codes as 0, so an untouched object
        /// serializes with no null values.
        /// </summary>
        public BasDocCTR()
        {
            GRPEMPRESA = 0;
            EMPRESA = 0;
            IDCONTRATO = 0;
            CODCADREP = 0;
            CODCADVEND = 0;
            CODCADTRANSP = 0;
            DPTO = 0;
            CENTRO_CUSTO = "";
            TPMOV = 0;
            NATOPER = 0;
            RESFRETE = "";
            LOCALICMS = "";
            OBS = "";
            DTINC = "";
            HRINC = "";
            DTATU = "";
            HRATU = "";
            USUARIO = "";
        }

        /// <summary>
        /// Deep copy through a JSON round trip; editing the copy leaves the original as it was.
        /// </summary>
        public BasDocCTR Clone()
        {
            return fnDeserializar(this.fnSerializar());
        }

        public string fnSerializar()
        {
            return JsonConvert.SerializeObject(this);
        }

        /// <summary>
        /// Static form for any instance; a null argument gives the text "null".
        /// </summary>
        public static string fnSerializar(BasDocCTR input)
        {
            return JsonConvert.SerializeObject(input);
        }

        /// <summary>
        /// The JSON text "null" returns null, and keys missing from the text keep the values the
        /// constructor set.
        /// </summary>
        public static BasDocCTR fnDeserializar(string json)
        {
            return JsonConvert.DeserializeObject<BasDocCTR>(json);
        }

        [Coluna("GRPEMPRESA")]
        [JsonProperty("GRPEMPRESA")]
        public virtual int GRPEMPRESA
        {
            get;
            set;
        }
        [Coluna("EMPRESA")]
        [JsonProperty("EMPRESA")]
        public virtual int EMPRESA
        {
            get;
            set;
        }
        [Coluna("IDCONTRATO")]
        [JsonProperty("IDCONTRATO")]
        public virtual int IDCONTRATO
        {
            get;
            set;
        }
        [Coluna("CODCADREP")]
        [JsonProperty("CODCADREP")]
        public virtual int CODCADREP
        {
            get;
            set;
        }
        [Coluna("CODCADVEND")]
        [JsonProperty("CODCADVEND")]
        public virtual int CODCADVEND
        {
            get;
            set;
        }
        [Coluna("CODCADTRANSP")]
        [JsonProperty("CODCADTRANSP")]
        public virtual int CODCADTRANSP
        {
            get;
            set;
        }
        [Coluna("DPTO")]
        [JsonProperty("DPTO")]
        public virtual int DPTO
        {
            get;
            set;
        }
        /// <summary>
        /// Unlike DPTO and the other numeric codes beside it, this member is held as text.
        /// </summary>
        [Coluna("CENTRO_CUSTO")]
        [JsonProperty("CENTRO_CUSTO")]
        public virtual string CENTRO_CUSTO
        {
            get;
            set;
        }
        [Coluna("TPMOV")]
        [JsonProperty("TPMOV")]
        public virtual int TPMOV
        {
            get;
            set;
        }
        [Coluna("NATOPER")]
        [JsonProperty("NATOPER")]
        public virtual int NATOPER
        {
            get;
            set;
        }
        [Coluna("RESFRETE")]
        [JsonProperty("RESFRETE")]
        public virtual string RESFRETE
        {
            get;
            set;
        }
        [Coluna("LOCALICMS")]
        [JsonProperty("LOCALICMS")]
        public virtual string LOCALICMS
        {
            get;
            set;
        }
        [Coluna("OBS")]
        [JsonProperty("OBS")]
        public virtual string OBS
        {
            get;
            set;
        }
        /// <summary>
        /// DTINC, HRINC, DTATU and HRATU are plain strings; nothing in this class parses or
        /// validates them.
        /// </summary>
        [Coluna("DTINC")]
        [JsonProperty("DTINC")]
        public virtual string DTINC
        {
            get;
            set;
        }
        [Coluna("HRINC")]
        [JsonProperty("HRINC")]
        public virtual string HRINC
        {
            get;
            set;
        }
        [Coluna("DTATU")]
        [JsonProperty("DTATU")]
        public virtual string DTATU
        {
            get;
            set;
        }
        [Coluna("HRATU")]
        [JsonProperty("HRATU")]
        public virtual string HRATU
        {
            get;
            set;
        }
        [Coluna("USUARIO")]
        [JsonProperty("USUARIO")]
        public virtual string USUARIO
        {
            get;
            set;
        }
    }
}
