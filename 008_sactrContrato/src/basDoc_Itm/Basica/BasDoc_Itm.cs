/*
 * Data class for one contract item row. It is mapped to table adatbctr_Docume_itm through the
 * Tabela and Coluna attributes, and to JSON with the same property names through Newtonsoft.Json.
 * The constructor sets every property to zero or an empty string, so no string starts out null.
 * Clone makes an independent copy through a JSON round trip.
 */
using BancoDados;
using Newtonsoft.Json;

namespace basDoc_Itm.Basica
{
    [Tabela("adatbctr_Docume_itm")]
    public class BasDoc_Itm
    {
		/// <summary>
		/// Defaults: every number is 0 and every string is "". Text built from a new instance
		/// therefore never contains null.
		/// </summary>
		public BasDoc_Itm()
		{
			this.GRPEMPRESA = 0;
			this.EMPRESA = 0;
			this.IDCONTRATO = 0;
			this.ITEM = 0;
			this.STATUS = 0;
			this.CODMAT = "";
			this.CODMAT2 = "";
			this.DSCMAT = "";
			this.UNDMAT = "";
			this.QTDUND = 0;
			this.VALUNIT = 0;
			this.QTDMAT = 0;
			this.PERCIPI = 0;
			this.PERCICMS = 0;
			this.SITTRIB = "";
			this.PERCICMSS = 0;
			this.CCUSTO = "";
			this.VALTOTAL = 0;
			this.DTINC = "";
			this.HRINC = "";
			this.DTATU = "";
			this.HRATU = "";
			this.USUARIO = "";
			this.VALEXCEDENTE = 0;
			this.TPMOV = 0;
		}
    	
		/// <summary>
		/// The copy is deserialized as BasDoc_Itm. Called on a BasDoc_ItmExtendida, it returns a
		/// plain BasDoc_Itm, and the extended properties are lost.
		/// </summary>
		public BasDoc_Itm Clone()
		{
			return fnDeserializar(this.fnSerializar());
		}
		
		public string fnSerializar()
        {
            return JsonConvert.SerializeObject(this);
        }

        public static string fnSerializar(BasDoc_Itm input)
        {
            return JsonConvert.SerializeObject(input);
        }

        /// <summary>
        /// The JSON text "null" gives a null result; a string that is not valid JSON makes
        /// JsonConvert throw.
        /// </summary>
        public static BasDoc_Itm fnDeserializar(string json)
        {
            return JsonConvert.DeserializeObject<BasDoc_Itm>(json);
        }

		[Coluna("GRPEMPRESA"), JsonProperty("GRPEMPRESA")]
		public virtual int GRPEMPRESA{ get; set; }
		
		[Coluna("EMPRESA"), JsonProperty("EMPRESA")]
		public virtual int EMPRESA{ get; set; }
		
		[Coluna("IDCONTRATO"), JsonProperty("IDCONTRATO")]
		public virtual int IDCONTRATO{ get; set; }
		
		[Coluna("ITEM"), JsonProperty("ITEM")]
		public virtual int ITEM{ get; set; }
		
		[Coluna("STATUS"), JsonProperty("STATUS")]
		public virtual int STATUS{ get; set; }
		
		[Coluna("CODMAT"), JsonProperty("CODMAT")]
		public virtual string CODMAT{ get; set; }
		
		[Coluna("CODMAT2"), JsonProperty("CODMAT2")]
		public virtual string CODMAT2{ get; set; }
		
		[Coluna("DSCMAT"), JsonProperty("DSCMAT")]
		public virtual string DSCMAT{ get; set; }
		
		[Coluna("UNDMAT"), JsonProperty("UNDMAT")]
		public virtual string UNDMAT{ get; set; }
		
		/// <summary>
		/// Quantities, prices and percentages are float. Only VALTOTAL below is double.
		/// </summary>
		[Coluna("QTDUND"), JsonProperty("QTDUND")]
		public virtual float QTDUND{ get; set; }
		
		[Coluna("VALUNIT"), JsonProperty("VALUNIT")]
		public virtual float VALUNIT{ get; set; }
		
		[Coluna("QTDMAT"), JsonProperty("QTDMAT")]
		public virtual float QTDMAT{ get; set; }
		
		[Coluna("PERCIPI"), JsonProperty("PERCIPI")]
		public virtual float PERCIPI{ get; set; }
		
		[Coluna("PERCICMS"), JsonProperty("PERCICMS")]
		public virtual float PERCICMS{ get; set; }
		
		[Coluna("SITTRIB"), JsonProperty("SITTRIB")]
		public virtual string SITTRIB{ get; set; }
		
		[Coluna("PERCICMSS"), JsonProperty("PERCICMSS")]
		public virtual float PERCICMSS{ get; set; }
		
		[Coluna("CCUSTO"), JsonProperty("CCUSTO")]
		public virtual string CCUSTO{ get; set; }
		
		[Coluna("VALTOTAL"), JsonProperty("VALTOTAL")]
		public virtual double VALTOTAL{ get; set; }
		
		/// <summary>
		/// Dates and times are held as strings, and the constructor defaults them to "".
		/// </summary>
		[Coluna("DTINC"), JsonProperty("DTINC")]
		public virtual string DTINC{ get; set; }
		
		[Coluna("HRINC"), JsonProperty("HRINC")]
		public virtual string HRINC{ get; set; }
		
		[Coluna("DTATU"), JsonProperty("DTATU")]
		public virtual string DTATU{ get; set; }
		
		[Coluna("HRATU"), JsonProperty("HRATU")]
		public virtual string HRATU{ get; set; }
		
		[Coluna("USUARIO"), JsonProperty("USUARIO")]
		public virtual string USUARIO{ get; set; }
		
		[Coluna("VALEXCEDENTE"), JsonProperty("VALEXCEDENTE")]
		public virtual float VALEXCEDENTE{ get; set; }
		
		[Coluna("TPMOV"), JsonProperty("TPMOV")]
		public virtual int TPMOV{ get; set; }
		
		
    }
}
