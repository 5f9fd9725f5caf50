/*
 * Holds one row of the ADATBCTR_ADITIVO table. The Tabela and Coluna attributes give the table and
 * column names that the repository reads through Dados.GetTableName, GetColumns and
 * GetColumnsForInsert. The JsonProperty attributes fix the JSON keys to the same upper-case names.
 * The constructor sets every member to a known empty value, and the JSON helpers give both text
 * round trips and copying through Clone.
 */
using Newtonsoft.Json;
using BancoDados;

namespace BasAditivo.Basica
{
    [Tabela("ADATBCTR_ADITIVO")]
    public class basAditivo
    {
        /// <summary>
        /// Numbers start at 0 and text at "" rather than null, so a new object can be serialized or
        /// written to SQL without null checks. An unset date therefore reaches the database as the
        /// empty literal ''.
        /// </summary>
        public basAditivo()
        {
            GRPEMPRESA = 0;
            EMPRESA = 0;
            IDCONTRATO = 0;
            IDADITIVO = 0;
            VALORADITIVO = 0;
            VALORFAT = 0;
            DTINICIO = "";
            DTPUBLICA = "";
            DTASSINA = "";
            DTVENC = "";
            DTCANC = "";
            OBJETO = "";
            STATUS = "";
            DTINC = "";
            HRINC = "";
            DTATU = "";
            HRATU = "";
            USUARIO = "";
        }

        /// <summary>
        /// Copies by serializing to JSON and reading it back, so the clone shares no instance with
        /// the original. Only members that Json.NET serializes survive, which here covers every
        /// public property.
        /// </summary>
        public basAditivo Clone()
        {
            return fnDeserializar(this.fnSerializar());
        }

        public string fnSerializar()
        {
            return JsonConvert.SerializeObject(this);
        }

        /// <summary>
        /// Static twin of the instance method; a null argument yields the JSON text "null".
        /// </summary>
        public static string fnSerializar(basAditivo input)
        {
            return JsonConvert.SerializeObject(input);
        }

        /// <summary>
        /// The JSON text "null" gives back null rather than an empty object. Keys absent from the
        /// text keep the values the constructor set.
        /// </summary>
        public static basAditivo fnDeserializar(string json)
        {
            return JsonConvert.DeserializeObject<basAditivo>(json);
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
        [Coluna("IDADITIVO")]
        [JsonProperty("IDADITIVO")]
        public virtual int IDADITIVO
        {
            get;
            set;
        }
        /// <summary>
        /// Single-precision value that the repository writes with the invariant culture, so 1500.75
        /// goes into SQL as "1500.75" whatever the thread's culture is.
        /// </summary>
        [Coluna("VALORADITIVO")]
        [JsonProperty("VALORADITIVO")]
        public virtual float VALORADITIVO
        {
            get;
            set;
        }
        [Coluna("VALORFAT")]
        [JsonProperty("VALORFAT")]
        public virtual float VALORFAT
        {
            get;
            set;
        }
        /// <summary>
        /// Dates and times are kept as plain strings and passed to SQL as quoted text, so their
        /// format is whatever the caller put in; nothing here parses or checks them.
        /// </summary>
        [Coluna("DTINICIO")]
        [JsonProperty("DTINICIO")]
        public virtual string DTINICIO
        {
            get;
            set;
        }
        [Coluna("DTPUBLICA")]
        [JsonProperty("DTPUBLICA")]
        public virtual string DTPUBLICA
        {
            get;
            set;
        }
        [Coluna("DTASSINA")]
        [JsonProperty("DTASSINA")]
        public virtual string DTASSINA
        {
            get;
            set;
        }
        [Coluna("DTVENC")]
        [JsonProperty("DTVENC")]
        public virtual string DTVENC
        {
            get;
            set;
        }
        [Coluna("DTCANC")]
        [JsonProperty("DTCANC")]
        public virtual string DTCANC
        {
            get;
            set;
        }
        [Coluna("OBJETO")]
        [JsonProperty("OBJETO")]
        public virtual string OBJETO
        {
            get;
            set;
        }
        [Coluna("STATUS")]
        [JsonProperty("STATUS")]
        public virtual string STATUS
        {
            get;
            set;
        }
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
