/*
 * Holds one row of table adatbCtr_Geral, together with its aditivo list, its BasDocCTR document
 * and that document's items. Each column property carries a Coluna attribute and a JsonProperty of
 * the same name, so database column names and JSON keys match. The constructor gives every column
 * 0 or an empty string and builds an empty document and item list, but leaves Aditivo null. Clone,
 * fnSerializar and fnDeserializar use Json.NET, so copying is a serialize-then-parse round trip
 * over all public properties, nested objects included.
 */
using Newtonsoft.Json;
using System;
using System.Collections.Generic;


using BancoDados;
using BasAditivo.Basica;
using basDocCTR.Basica;
using basDoc_Itm.Basica;

namespace adatbCtr_Geral.Basica
{
    [Tabela("adatbCtr_Geral")]
    public class AdatbCtr_Geral
    {
        /// <summary>
        /// Has no Coluna attribute and is not set by the constructor, so it is null on a new
        /// instance and after parsing JSON that lacks it; code that iterates it must check for null
        /// first.
        /// </summary>
        public List<basAditivo> Aditivo { get; set; }

        /// <summary>
        /// Created empty by the constructor, so it is not null on a new instance; it is not a
        /// column, but Json.NET still writes it, so Clone copies it.
        /// </summary>
        public BasDocCTR Documento { get; set; }

        public List<BasDoc_Itm> ItensDocumento { get; set; }

        /// <summary>
        /// Sets every scalar column to 0 or "" so no string column starts null, and the text date
        /// columns start as "" too. Json.NET runs this constructor before filling properties, so
        /// keys missing from the JSON keep these defaults.
        /// </summary>
        public AdatbCtr_Geral()
        {
            this.GRPEMPRESA = 0;
            this.EMPRESA = 0;
            this.IDCONTRATO = 0;
            this.TPCONTRATO = 0;
            this.IDENTIFICADOR = "";
            this.IDENTIFICADOR_NUM = 0;
            this.FATURAMENTO_ESPECIAL = 0;
            this.TIPO_VARIACAO = 0;
            this.VALCONTRATO = 0;
            this.OBJETO = "";
            this.DTINICIO = "";
            this.DTPUBLICA = "";
            this.DTASSINA = "";
            this.DTVENC = "";
            this.DTCANC = "";
            this.MOTCANC = "";
            this.IDREAJUSTE = 0;
            this.PERCREAJUSTE = 0;
            this.DTANTREAJUSTE = "";
            this.DT_REAL_REAJUSTE = "";
            this.PERC_REAJUSTE_APL = 0;
            this.VALCONTRATOANT = 0;
            this.DTPRXREAJUSTE = "";
            this.DTPROREAJUSTE = "";
            this.TPPERIODO = "";
            this.VALPERIODO = "";
            this.TPFORMFAT = "";
            this.DTPRXEMISFAT = "";
            this.TPVENCFAT = "";
            this.DTVENCFAT = "";
            this.TPVALORFAT = "";
            this.VALORFAT = 0;
            this.TPFORCLI = "";
            this.CODCADFORCLI = 0;
            this.CODCADUNIFORCLI = 0;
            this.TPLICITACAO = "";
            this.NPROCESSO = "";
            this.DTPROCESSO = "";
            this.OBS = "";
            this.STATUS = "";
            this.DTINC = "";
            this.HRINC = "";
            this.DTATU = "";
            this.HRATU = "";
            this.USUARIO = "";
            this.QTDCUPOM = 0;
            this.IDGRUPOCONTRATO = 0;
            this.FATURAMENTOMINIMO = 0;
            this.Documento = new BasDocCTR();
            this.ItensDocumento = new List<BasDoc_Itm>();
        }

        /// <summary>
        /// Gives a deep copy: the whole object, Documento and both lists included, is written to
        /// JSON and parsed into a new instance, so the copy shares no nested object with the
        /// source.
        /// </summary>
        public AdatbCtr_Geral Clone()
        {
            return AdatbCtr_Geral.fnDeserializar(this.fnSerializar());
        }

        /// <summary>
        /// Produces the same text as the static overload given this instance; keys come from
        /// JsonProperty, e.g. a VALCONTRATO of 1500.5 is written as "VALCONTRATO":1500.5.
        /// </summary>
        public string fnSerializar()
        {
            return JsonConvert.SerializeObject(this);
        }

        /// <summary>
        /// For a null input Json.NET returns the text null rather than throwing.
        /// </summary>
        public static string fnSerializar(AdatbCtr_Geral input)
        {
            return JsonConvert.SerializeObject(input);
        }

        /// <summary>
        /// Json.NET builds the object through the parameterless constructor and then sets only the
        /// keys present, so JSON holding just {"IDCONTRATO":7} gives IDCONTRATO 7, OBS "", an empty
        /// ItensDocumento and a null Aditivo.
        /// </summary>
        public static AdatbCtr_Geral fnDeserializar(string json)
        {
            return JsonConvert.DeserializeObject<AdatbCtr_Geral>(json);
        }

        [Coluna("GRPEMPRESA"), JsonProperty("GRPEMPRESA")]
        public virtual Int32 GRPEMPRESA { get; set; }

        [Coluna("EMPRESA"), JsonProperty("EMPRESA")]
        public virtual Int32 EMPRESA { get; set; }

        [Coluna("IDCONTRATO"), JsonProperty("IDCONTRATO")]
        public virtual Int32 IDCONTRATO { get; set; }

        [Coluna("TPCONTRATO"), JsonProperty("TPCONTRATO")]
        public virtual Int32 TPCONTRATO { get; set; }

        [Coluna("IDENTIFICADOR"), JsonProperty("IDENTIFICADOR")]
        public virtual String IDENTIFICADOR { get; set; }

        /// <summary>
        /// Kept as a double next to the text IDENTIFICADOR; IRepAdatbCtr_Geral has a Consulta01
        /// overload that filters on this double.
        /// </summary>
        [Coluna("IDENTIFICADOR_NUM"), JsonProperty("IDENTIFICADOR_NUM")]
        public virtual double IDENTIFICADOR_NUM { get; set; }

        [Coluna("FATURAMENTO_ESPECIAL"), JsonProperty("FATURAMENTO_ESPECIAL")]
        public virtual Int32 FATURAMENTO_ESPECIAL { get; set; }

        [Coluna("TIPO_VARIACAO"), JsonProperty("TIPO_VARIACAO")]
        public virtual Int32 TIPO_VARIACAO { get; set; }

        [Coluna("VALCONTRATO"), JsonProperty("VALCONTRATO")]
        public virtual Double VALCONTRATO { get; set; }

        [Coluna("OBJETO"), JsonProperty("OBJETO")]
        public virtual String OBJETO { get; set; }

        /// <summary>
        /// Dates in this class are strings with no format check here, so any text is accepted and
        /// an unset date is "" rather than null.
        /// </summary>
        [Coluna("DTINICIO"), JsonProperty("DTINICIO")]
        public virtual String DTINICIO { get; set; }

        [Coluna("DTPUBLICA"), JsonProperty("DTPUBLICA")]
        public virtual String DTPUBLICA { get; set; }

        [Coluna("DTASSINA"), JsonProperty("DTASSINA")]
        public virtual String DTASSINA { get; set; }

        [Coluna("DTVENC"), JsonProperty("DTVENC")]
        public virtual String DTVENC { get; set; }

        [Coluna("DTCANC"), JsonProperty("DTCANC")]
        public virtual String DTCANC { get; set; }

        [Coluna("MOTCANC"), JsonProperty("MOTCANC")]
        public virtual String MOTCANC { get; set; }

        [Coluna("IDREAJUSTE"), JsonProperty("IDREAJUSTE")]
        public virtual Int32 IDREAJUSTE { get; set; }

        /// <summary>
        /// Single, while the money columns are Double: it keeps about 7 significant digits, so a
        /// percentage given with more digits is rounded on assignment; PERC_REAJUSTE_APL has the
        /// same limit.
        /// </summary>
        [Coluna("PERCREAJUSTE"), JsonProperty("PERCREAJUSTE")]
        public virtual Single PERCREAJUSTE { get; set; }

        [Coluna("DTANTREAJUSTE"), JsonProperty("DTANTREAJUSTE")]
        public virtual String DTANTREAJUSTE { get; set; }

        [Coluna("DT_REAL_REAJUSTE"), JsonProperty("DT_REAL_REAJUSTE")]
        public virtual String DT_REAL_REAJUSTE { get; set; }

        [Coluna("PERC_REAJUSTE_APL"), JsonProperty("PERC_REAJUSTE_APL")]
        public virtual Single PERC_REAJUSTE_APL { get; set; }

        [Coluna("VALCONTRATOANT"), JsonProperty("VALCONTRATOANT")]
        public virtual Double VALCONTRATOANT { get; set; }

        [Coluna("DTPRXREAJUSTE"), JsonProperty("DTPRXREAJUSTE")]
        public virtual String DTPRXREAJUSTE { get; set; }

        [Coluna("DTPROREAJUSTE"), JsonProperty("DTPROREAJUSTE")]
        public virtual String DTPROREAJUSTE { get; set; }

        [Coluna("TPPERIODO"), JsonProperty("TPPERIODO")]
        public virtual String TPPERIODO { get; set; }

        /// <summary>
        /// Text, unlike VALCONTRATO and VALORFAT, which are Double.
        /// </summary>
        [Coluna("VALPERIODO"), JsonProperty("VALPERIODO")]
        public virtual String VALPERIODO { get; set; }

        [Coluna("TPFORMFAT"), JsonProperty("TPFORMFAT")]
        public virtual String TPFORMFAT { get; set; }

        [Coluna("DTPRXEMISFAT"), JsonProperty("DTPRXEMISFAT")]
        public virtual String DTPRXEMISFAT { get; set; }

        [Coluna("TPVENCFAT"), JsonProperty("TPVENCFAT")]
        public virtual String TPVENCFAT { get; set; }

        [Coluna("DTVENCFAT"), JsonProperty("DTVENCFAT")]
        public virtual String DTVENCFAT { get; set; }

        [Coluna("TPVALORFAT"), JsonProperty("TPVALORFAT")]
        public virtual String TPVALORFAT { get; set; }

        [Coluna("VALORFAT"), JsonProperty("VALORFAT")]
        public virtual Double VALORFAT { get; set; }

        [Coluna("TPFORCLI"), JsonProperty("TPFORCLI")]
        public virtual String TPFORCLI { get; set; }

        [Coluna("CODCADFORCLI"), JsonProperty("CODCADFORCLI")]
        public virtual Int32 CODCADFORCLI { get; set; }

        /// <summary>
        /// Int32 here, while IRepAdatbCtr_Geral.fnCodCadUniForCli takes and returns String, so
        /// using its result in this property needs a conversion.
        /// </summary>
        [Coluna("CODCADUNIFORCLI"), JsonProperty("CODCADUNIFORCLI")]
        public virtual Int32 CODCADUNIFORCLI { get; set; }

        [Coluna("TPLICITACAO"), JsonProperty("TPLICITACAO")]
        public virtual String TPLICITACAO { get; set; }

        [Coluna("NPROCESSO"), JsonProperty("NPROCESSO")]
        public virtual String NPROCESSO { get; set; }

        [Coluna("DTPROCESSO"), JsonProperty("DTPROCESSO")]
        public virtual String DTPROCESSO { get; set; }

        [Coluna("OBS"), JsonProperty("OBS")]
        public virtual String OBS { get; set; }

        [Coluna("STATUS"), JsonProperty("STATUS")]
        public virtual String STATUS { get; set; }

        [Coluna("DTINC"), JsonProperty("DTINC")]
        public virtual String DTINC { get; set; }

        [Coluna("HRINC"), JsonProperty("HRINC")]
        public virtual String HRINC { get; set; }

        [Coluna("DTATU"), JsonProperty("DTATU")]
        public virtual String DTATU { get; set; }

        [Coluna("HRATU"), JsonProperty("HRATU")]
        public virtual String HRATU { get; set; }

        [Coluna("USUARIO"), JsonProperty("USUARIO")]
        public virtual String USUARIO { get; set; }

        [Coluna("QTDCUPOM"), JsonProperty("QTDCUPOM")]
        public virtual Int32 QTDCUPOM { get; set; }

        [Coluna("IDGRUPOCONTRATO"), JsonProperty("IDGRUPOCONTRATO")]
        public virtual Int32 IDGRUPOCONTRATO { get; set; }

        /// <summary>
        /// Integer, unlike the other money fields, so any fractional part is not kept here.
        /// </summary>
        [Coluna("FATURAMENTOMINIMO"), JsonProperty("FATURAMENTOMINIMO")]
        public virtual Int32 FATURAMENTOMINIMO { get; set; }
    }
}
