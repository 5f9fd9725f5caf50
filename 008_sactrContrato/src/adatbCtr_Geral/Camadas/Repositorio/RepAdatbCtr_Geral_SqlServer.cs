/*
 * Reads and writes contract rows of the adatbCtr_Geral table through a BancoDados.Dados object
 * that the constructors create and Dispose closes. SQL is built in one of two ways. Either values
 * are pasted into the text, with strings escaped by fnTrataAspas and fractions written in
 * invariant culture, or a template comes from the Dados helpers and the values go in a
 * name-to-value dictionary. Reads return entity lists, typed by fnExecutaComando<T> or mapped from
 * a DataSet by MontaRetorno. Each write runs sbExecutaComando and then sbFazCommit. Reads turn the
 * not-registered database code into an empty result, and other database errors become a plain
 * Exception carrying "code - message".
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Globalization;
using BancoDados;
using sa_ctr_Contrato.Basica;
using sa_cad_Cliente.Basica;
using System.Windows.Forms;
using Microsoft.Win32;
using Microsoft.VisualBasic;
using Newtonsoft.Json;
using System.Xml.Serialization;
using sa_cad_RepComercial.Basica;
using sa_cad_RepComercial.IRepositorio;
using sa_cad_TipoMovimento.Basica;
using sa_cad_Vendedor.Basica;
using sa_glo_FuncoesGlobais;

namespace adatbCtr_Geral.Camadas.Repositorio
{
    public class RepAdatbCtr_Geral_SqlServer : IRepAdatbCtr_Geral
    {

        /// <summary>
        /// Connection wrapper used by every method. It is set once in a constructor, closed by
        /// Dispose, and protected so subclasses can reach it.
        /// </summary>
        protected Dados objDados;
        /// <summary>
        /// Holds the SQL text of the most recent call. Each method rebuilds it from scratch before
        /// executing, so concurrent calls on one instance share and overwrite it.
        /// </summary>
        protected string Comando;
        /// <summary>
        /// Holds the list the most recent query produced. Each list query reassigns it before
        /// returning it, so the field only reflects the last call.
        /// </summary>
        protected List<adatbCtr_Geral.Basica.AdatbCtr_Geral> Retorno;

        /// <summary>
        /// Protected constructor for subclasses that choose both the database type and a connection
        /// id. ConsultaTodos(int) branches on objDados.TipoBanco, and only the protected
        /// constructors pass a type other than SqlServer into Dados.
        /// </summary>
        protected RepAdatbCtr_Geral_SqlServer(string Servidor, string Banco, string UsuarioBanco, string SenhaBanco, int IdConexao, Dados.enmTipoBanco tipobanco)
        {
            // Dados takes the database type before the connection id, the reverse of this
            // constructor's parameter order.
            objDados = new BancoDados.Dados(Servidor, Banco, UsuarioBanco, SenhaBanco, tipobanco, IdConexao);

        }

        /// <summary>
        /// Same as the constructor above but without a connection id, so it uses the Dados overload
        /// that takes none.
        /// </summary>
        protected RepAdatbCtr_Geral_SqlServer(string Servidor, string Banco, string UsuarioBanco, string SenhaBanco, Dados.enmTipoBanco tipobanco)
        {
            objDados = new BancoDados.Dados(Servidor, Banco, UsuarioBanco, SenhaBanco, tipobanco);
        }

        /// <summary>
        /// Public constructor that fixes the database type to SqlServer and forwards the given
        /// connection id.
        /// </summary>
        public RepAdatbCtr_Geral_SqlServer(string Servidor, string Banco, string UsuarioBanco, string SenhaBanco, 
            int IdConexao)
        {
            objDados = new BancoDados.Dados(Servidor, Banco, UsuarioBanco, SenhaBanco, BancoDados.Dados.enmTipoBanco.SqlServer, IdConexao);
        }

        /// <summary>
        /// Public SqlServer constructor that takes no connection id.
        /// </summary>
        public RepAdatbCtr_Geral_SqlServer(string Servidor, string Banco, string UsuarioBanco, string SenhaBanco)
        {
            objDados = new BancoDados.Dados(Servidor, Banco, UsuarioBanco, SenhaBanco, BancoDados.Dados.enmTipoBanco.SqlServer);
        }

        /// <summary>
        /// Closes the connection through sbFechaBanco. Any exception raised there is caught and
        /// discarded, including one from a null objDados, so Dispose itself does not throw from
        /// this call.
        /// </summary>
        public void Dispose()
        {
            try
            {
                objDados.sbFechaBanco();
            }
            catch (Exception) { }
        }

        /// <summary>
        /// Prepares a string to sit inside a single-quoted SQL literal by doubling each single
        /// quote, so d'agua becomes d''agua and the text ends only at the builder's closing quote.
        /// Null becomes an empty string, so a null field is written as '' rather than NULL.
        /// </summary>
        private static string fnTrataAspas(string valor)
        {
            return valor == null ? "" : valor.Replace("'", "''");
        }


        /// <summary>
        /// Looks up CodCadUni in SATBCAD_CLIENT for the row whose CodCli equals the given code and
        /// returns it as text, or an empty string when nothing usable comes back.
        /// </summary>
        public string fnCodCadUniForCli(string CodCadForCli)
        {
            try
            {

                // CodCli is compared to a quoted, escaped text literal, so the code is matched as
                // a string.
                Comando = " SELECT CodCadUni FROM  SATBCAD_CLIENT WHERE CodCli = '" + fnTrataAspas(CodCadForCli) + "'";
                DataSet dados = objDados.fnExecutaComando(Comando);

                try
                {
                    // Only the first row is read. If there is no table, no row or no CodCadUni
                    // column, the indexing throws and the inner catch turns that into an empty
                    // string.
                    return dados.Tables[0].Rows[0]["CodCadUni"].ToString();
                }
                catch(Exception)
                {
                    return "";
                }
               
            }
            catch (BancoDados.ExcecaoBancoDados ex)
            {
                // The not-registered code also yields an empty string, so a caller receives ""
                // both for this code and for an empty result and cannot tell them apart.
                if (ex.Codigo == BancoDados.ExcecaoBancoDados.enmCodigoExecao.ExcecaoDadosNaoCadastrados)
                {
                    return "";
                }
                else
                {
                    // Any other database code is rethrown as a plain Exception whose message is
                    // the numeric code, " - ", and the BancoDados message. For example, a code
                    // with value 3 and message "x" gives "3 - x". The original exception is not
                    // attached as InnerException.
                    throw new Exception(((int)ex.Codigo).ToString() + " - " + ex.Mensagem);
                }
            }
            catch (Exception ex)
            {
                // Exceptions that are not BancoDados ones propagate to the caller.
                throw ex;
            }
        }

        #region "Métodos: Consulta, Inserir, Alterar e Excluir"

        /// <summary>
        /// Returns every contract row of one company group and company. Both values are compared as
        /// quoted text literals. The hand-written column list holds the same 48 columns that
        /// InserirContrato writes and MontaRetorno reads.
        /// </summary>
        public List<adatbCtr_Geral.Basica.AdatbCtr_Geral> ConsultaTodos(string GrpEmpresa, string Empresa)
        {
            try
            {
                Comando = "Select GRPEMPRESA,EMPRESA,IDCONTRATO,TPCONTRATO,IDENTIFICADOR,IDENTIFICADOR_NUM,FATURAMENTO_ESPECIAL,TIPO_VARIACAO,VALCONTRATO,OBJETO,DTINICIO,DTPUBLICA,DTASSINA,DTVENC,DTCANC, MOTCANC,IDREAJUSTE,PERCREAJUSTE,DTANTREAJUSTE,DT_REAL_REAJUSTE,PERC_REAJUSTE_APL,VALCONTRATOANT,DTPRXREAJUSTE,DTPROREAJUSTE,TPPERIODO,VALPERIODO,TPFORMFAT,DTPRXEMISFAT,TPVENCFAT,DTVENCFAT,TPVALORFAT,VALORFAT,TPFORCLI,CODCADFORCLI,CODCADUNIFORCLI,TPLICITACAO,NPROCESSO,DTPROCESSO,OBS,STATUS,DTINC,HRINC,DTATU,HRATU,USUARIO,QTDCUPOM,FATURAMENTOMINIMO,IDGRUPOCONTRATO From  adatbCtr_Geral ";
                // GrpEmpresa and Empresa arrive as strings here and are escaped and quoted.
                // ConsultaGeral, by contrast, takes Empresa as an int and appends it without
                // quotes.
                Comando = Comando + " WHERE GRPEMPRESA = '" + fnTrataAspas(GrpEmpresa) + "'";
                Comando = Comando + " AND EMPRESA = '" + fnTrataAspas(Empresa) + "'";
                // The typed overload of fnExecutaComando builds the entity list itself, without
                // going through MontaRetorno.
                Retorno = objDados.fnExecutaComando<adatbCtr_Geral.Basica.AdatbCtr_Geral>(Comando);
            }
            catch (BancoDados.ExcecaoBancoDados exBd)
            {
                // When the database layer reports the not-registered code, a fresh empty list is
                // returned instead of an exception, so callers can test Count rather than catch.
                if (exBd.Codigo == BancoDados.ExcecaoBancoDados.enmCodigoExecao.ExcecaoDadosNaoCadastrados)
                {
                    Retorno = new List<adatbCtr_Geral.Basica.AdatbCtr_Geral>();
                }
                else
                {
                    // Same wrapping as elsewhere: the numeric value of the code, " - ", then the
                    // message, with the original exception not kept as the inner one.
                    throw new Exception(((int)exBd.Codigo).ToString() + " - " + exBd.Mensagem);
                }
            }
            catch (Exception ex)
            {
                // Exceptions that are not BancoDados ones pass through unchanged in type.
                throw ex;
            }

            return Retorno;
        }

        /// <summary>
        /// Returns at most limite rows using the row-limiting syntax of the current database type.
        /// The column list and table name come from the Dados helpers for the entity type.
        /// </summary>
        public List<adatbCtr_Geral.Basica.AdatbCtr_Geral> ConsultaTodos(int limite)
        {

            try
            {
                // The limit is formatted straight from the int, so zero returns no rows. Which rows
                // come back is not fixed, because there is no ORDER BY.
                if (objDados.TipoBanco == Dados.enmTipoBanco.SqlServer)
                {
                // SQL Server gets a TOP clause. With limite 50 the text begins "Select top 50",
                // then the helper column list, "From" and the helper table name.
                Comando = string.Format(@"Select top {0}
                                 {1}
                From
                                 {2}
                ",
                  limite,
                  Dados.GetColumns<adatbCtr_Geral.Basica.AdatbCtr_Geral>(),
                  Dados.GetTableName<adatbCtr_Geral.Basica.AdatbCtr_Geral>()
                );
                }
                else if (objDados.TipoBanco == Dados.enmTipoBanco.MySql)
                {
                    // MySQL puts the limit at the end. The placeholders are numbered, so {0} still
                    // receives limite even though it appears after {1} and {2}.
                    Comando = string.Format(
                    @"Select
                                 {1}
                From
                                 {2}
                Limit {0}
                ", limite, Dados.GetColumns<adatbCtr_Geral.Basica.AdatbCtr_Geral>(), Dados.GetTableName<adatbCtr_Geral.Basica.AdatbCtr_Geral>());
                }
                else
                {
                    // Every database type other than SqlServer and MySql falls into this ROWNUM
                    // filter. With limite 10 the condition is "ROWNUM <= 10".
                    Comando = string.Format(
                    @"Select
                                 {1}
                From
                                 {2}
                Where ROWNUM <= {0}
                ", limite, Dados.GetColumns<adatbCtr_Geral.Basica.AdatbCtr_Geral>(), Dados.GetTableName<adatbCtr_Geral.Basica.AdatbCtr_Geral>());
                }

                // All three branches share this typed call, so the not-registered handling below
                // applies to each of them.
                Retorno = objDados.fnExecutaComando<adatbCtr_Geral.Basica.AdatbCtr_Geral>(Comando);
            }
            catch (BancoDados.ExcecaoBancoDados exBd)
            {
                if (exBd.Codigo == BancoDados.ExcecaoBancoDados.enmCodigoExecao.ExcecaoDadosNaoCadastrados)
                {
                    Retorno = new List<adatbCtr_Geral.Basica.AdatbCtr_Geral>();
                }
                else
                {
                    throw new Exception(((int)exBd.Codigo).ToString() + " - " + exBd.Mensagem);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return Retorno;
        }

        public List<adatbCtr_Geral.Basica.AdatbCtr_Geral> Consulta01(int iDCONTRATO) //Consulta com Where: 
        {

            try
            {
                Dictionary<string, object> parametros = new Dictionary<string, object>();
                // The dictionary key has no @ prefix while the SQL uses @IDCONTRATO. Every
                // parameterized method here pairs them this way, so a new filter needs both a key
                // and a placeholder with the same name.
                parametros.Add("IDCONTRATO", iDCONTRATO);

                // The column list and table name come from the Dados helpers, so this text follows
                // the entity definition instead of a hand-written list.
                Comando = @"Select
                                 " + Dados.GetColumns<adatbCtr_Geral.Basica.AdatbCtr_Geral>() + @"
                From
                                 " + Dados.GetTableName<adatbCtr_Geral.Basica.AdatbCtr_Geral>() + @"
                Where
                           IDCONTRATO = @IDCONTRATO                    
                ";

                // Values travel in the dictionary rather than inside the text, so they are not
                // passed through fnTrataAspas.
                Retorno = objDados.fnExecutaComando<adatbCtr_Geral.Basica.AdatbCtr_Geral>(Comando, parametros);
            }
            catch (BancoDados.ExcecaoBancoDados exBd)
            {
                if (exBd.Codigo == BancoDados.ExcecaoBancoDados.enmCodigoExecao.ExcecaoDadosNaoCadastrados)
                {
                    Retorno = new List<adatbCtr_Geral.Basica.AdatbCtr_Geral>();
                }
                else
                {
                    throw new Exception(((int)exBd.Codigo).ToString() + " - " + exBd.Mensagem);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return Retorno;
        }

        /// <summary>
        /// Finds one contract within a group and company and also requires STATUS to equal sTATUS
        /// exactly. Group and company are ints here, while ConsultaTodos(string, string) takes them
        /// as text.
        /// </summary>
        public List<adatbCtr_Geral.Basica.AdatbCtr_Geral> Consulta01(int gRPEMPRESA,int eMPRESA,int iDCONTRATO,string sTATUS) //Consulta com Where: 
        {

            try
            {
                Dictionary<string, object> parametros = new Dictionary<string, object>();
                parametros.Add("GRPEMPRESA", gRPEMPRESA);
                parametros.Add("EMPRESA", eMPRESA);
                parametros.Add("IDCONTRATO", iDCONTRATO);
                parametros.Add("STATUS", sTATUS);

                Comando = @"Select
                                 " + Dados.GetColumns<adatbCtr_Geral.Basica.AdatbCtr_Geral>() + @"
                From
                                 " + Dados.GetTableName<adatbCtr_Geral.Basica.AdatbCtr_Geral>() + @"
                Where
                           GRPEMPRESA = @GRPEMPRESA
                           and EMPRESA = @EMPRESA
                           and IDCONTRATO = @IDCONTRATO
                           and STATUS = @STATUS                    
                ";

                Retorno = objDados.fnExecutaComando<adatbCtr_Geral.Basica.AdatbCtr_Geral>(Comando, parametros);
            }
            catch (BancoDados.ExcecaoBancoDados exBd)
            {
                if (exBd.Codigo == BancoDados.ExcecaoBancoDados.enmCodigoExecao.ExcecaoDadosNaoCadastrados)
                {
                    Retorno = new List<adatbCtr_Geral.Basica.AdatbCtr_Geral>();
                }
                else
                {
                    throw new Exception(((int)exBd.Codigo).ToString() + " - " + exBd.Mensagem);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return Retorno;
        }

        /// <summary>
        /// Same key as the four-argument Consulta01, but the fourth condition is IDENTIFICADOR
        /// instead of STATUS. It is an equality test, so a partial identifier finds nothing.
        /// </summary>
        public List<adatbCtr_Geral.Basica.AdatbCtr_Geral> Consulta02(int gRPEMPRESA,int eMPRESA,int iDCONTRATO,string iDENTIFICADOR) //Consulta com Where: 
        {

            try
            {
                Dictionary<string, object> parametros = new Dictionary<string, object>();
                parametros.Add("GRPEMPRESA", gRPEMPRESA);
                parametros.Add("EMPRESA", eMPRESA);
                parametros.Add("IDCONTRATO", iDCONTRATO);
                parametros.Add("IDENTIFICADOR", iDENTIFICADOR);

                Comando = @"Select
                                 " + Dados.GetColumns<adatbCtr_Geral.Basica.AdatbCtr_Geral>() + @"
                From
                                 " + Dados.GetTableName<adatbCtr_Geral.Basica.AdatbCtr_Geral>() + @"
                Where
                           GRPEMPRESA = @GRPEMPRESA
                           and EMPRESA = @EMPRESA
                           and IDCONTRATO = @IDCONTRATO
                           and IDENTIFICADOR = @IDENTIFICADOR                    
                ";

                Retorno = objDados.fnExecutaComando<adatbCtr_Geral.Basica.AdatbCtr_Geral>(Comando, parametros);
            }
            catch (BancoDados.ExcecaoBancoDados exBd)
            {
                if (exBd.Codigo == BancoDados.ExcecaoBancoDados.enmCodigoExecao.ExcecaoDadosNaoCadastrados)
                {
                    Retorno = new List<adatbCtr_Geral.Basica.AdatbCtr_Geral>();
                }
                else
                {
                    throw new Exception(((int)exBd.Codigo).ToString() + " - " + exBd.Mensagem);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return Retorno;
        }

        /// <summary>
        /// Each of the ten arguments becomes an equality condition joined with and, so a row is
        /// returned only when all ten columns match. For example, a row whose DTCANC differs from
        /// dTCANC by one character is left out. The date arguments are strings compared with =, so
        /// they must equal the stored values exactly.
        /// </summary>
        public List<adatbCtr_Geral.Basica.AdatbCtr_Geral> Consulta01(int gRPEMPRESA,int eMPRESA,int iDCONTRATO,string iDENTIFICADOR,string dTVENC,string dTCANC,string dTPRXEMISFAT,string dTVENCFAT,int cODCADUNIFORCLI,string sTATUS) //Consulta com Where: 
        {

            try
            {
                Dictionary<string, object> parametros = new Dictionary<string, object>();
                parametros.Add("GRPEMPRESA", gRPEMPRESA);
                parametros.Add("EMPRESA", eMPRESA);
                parametros.Add("IDCONTRATO", iDCONTRATO);
                parametros.Add("IDENTIFICADOR", iDENTIFICADOR);
                parametros.Add("DTVENC", dTVENC);
                parametros.Add("DTCANC", dTCANC);
                parametros.Add("DTPRXEMISFAT", dTPRXEMISFAT);
                parametros.Add("DTVENCFAT", dTVENCFAT);
                parametros.Add("CODCADUNIFORCLI", cODCADUNIFORCLI);
                parametros.Add("STATUS", sTATUS);

                Comando = @"Select
                                 " + Dados.GetColumns<adatbCtr_Geral.Basica.AdatbCtr_Geral>() + @"
                From
                                 " + Dados.GetTableName<adatbCtr_Geral.Basica.AdatbCtr_Geral>() + @"
                Where
                           GRPEMPRESA = @GRPEMPRESA
                           and EMPRESA = @EMPRESA
                           and IDCONTRATO = @IDCONTRATO
                           and IDENTIFICADOR = @IDENTIFICADOR
                           and DTVENC = @DTVENC
                           and DTCANC = @DTCANC
                           and DTPRXEMISFAT = @DTPRXEMISFAT
                           and DTVENCFAT = @DTVENCFAT
                           and CODCADUNIFORCLI = @CODCADUNIFORCLI
                           and STATUS = @STATUS                    
                ";

                Retorno = objDados.fnExecutaComando<adatbCtr_Geral.Basica.AdatbCtr_Geral>(Comando, parametros);
            }
            catch (BancoDados.ExcecaoBancoDados exBd)
            {
                if (exBd.Codigo == BancoDados.ExcecaoBancoDados.enmCodigoExecao.ExcecaoDadosNaoCadastrados)
                {
                    Retorno = new List<adatbCtr_Geral.Basica.AdatbCtr_Geral>();
                }
                else
                {
                    throw new Exception(((int)exBd.Codigo).ToString() + " - " + exBd.Mensagem);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return Retorno;
        }

        /// <summary>
        /// Filters on IDENTIFICADOR_NUM with = on a double, so the value must equal the stored
        /// number exactly. A value that went through float or text rounding may not match.
        /// </summary>
        public List<adatbCtr_Geral.Basica.AdatbCtr_Geral> Consulta01(int gRPEMPRESA,int eMPRESA,int iDCONTRATO,double iDENTIFICADOR_NUM) //Consulta com Where: 
        {

            try
            {
                Dictionary<string, object> parametros = new Dictionary<string, object>();
                parametros.Add("GRPEMPRESA", gRPEMPRESA);
                parametros.Add("EMPRESA", eMPRESA);
                parametros.Add("IDCONTRATO", iDCONTRATO);
                parametros.Add("IDENTIFICADOR_NUM", iDENTIFICADOR_NUM);

                Comando = @"Select
                                 " + Dados.GetColumns<adatbCtr_Geral.Basica.AdatbCtr_Geral>() + @"
                From
                                 " + Dados.GetTableName<adatbCtr_Geral.Basica.AdatbCtr_Geral>() + @"
                Where
                           GRPEMPRESA = @GRPEMPRESA
                           and EMPRESA = @EMPRESA
                           and IDCONTRATO = @IDCONTRATO
                           and IDENTIFICADOR_NUM = @IDENTIFICADOR_NUM                    
                ";

                Retorno = objDados.fnExecutaComando<adatbCtr_Geral.Basica.AdatbCtr_Geral>(Comando, parametros);
            }
            catch (BancoDados.ExcecaoBancoDados exBd)
            {
                if (exBd.Codigo == BancoDados.ExcecaoBancoDados.enmCodigoExecao.ExcecaoDadosNaoCadastrados)
                {
                    Retorno = new List<adatbCtr_Geral.Basica.AdatbCtr_Geral>();
                }
                else
                {
                    throw new Exception(((int)exBd.Codigo).ToString() + " - " + exBd.Mensagem);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return Retorno;
        }

        /// <summary>
        /// Key lookup on group, company and contract id only, all bound as parameters. At most the
        /// rows sharing that triple come back.
        /// </summary>
        public List<adatbCtr_Geral.Basica.AdatbCtr_Geral> Consulta01(int gRPEMPRESA,int eMPRESA,int iDCONTRATO) //Consulta com Where: 
        {

            try
            {
                Dictionary<string, object> parametros = new Dictionary<string, object>();
                parametros.Add("GRPEMPRESA", gRPEMPRESA);
                parametros.Add("EMPRESA", eMPRESA);
                parametros.Add("IDCONTRATO", iDCONTRATO);

                Comando = @"Select
                                 " + Dados.GetColumns<adatbCtr_Geral.Basica.AdatbCtr_Geral>() + @"
                From
                                 " + Dados.GetTableName<adatbCtr_Geral.Basica.AdatbCtr_Geral>() + @"
                Where
                           GRPEMPRESA = @GRPEMPRESA
                           and EMPRESA = @EMPRESA
                           and IDCONTRATO = @IDCONTRATO                    
                ";

                Retorno = objDados.fnExecutaComando<adatbCtr_Geral.Basica.AdatbCtr_Geral>(Comando, parametros);
            }
            catch (BancoDados.ExcecaoBancoDados exBd)
            {
                if (exBd.Codigo == BancoDados.ExcecaoBancoDados.enmCodigoExecao.ExcecaoDadosNaoCadastrados)
                {
                    Retorno = new List<adatbCtr_Geral.Basica.AdatbCtr_Geral>();
                }
                else
                {
                    throw new Exception(((int)exBd.Codigo).ToString() + " - " + exBd.Mensagem);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return Retorno;
        }

        /// <summary>
        /// Selects the same columns as ConsultaTodos(string, string), but Empresa is an int pasted
        /// without quotes. The rows come back as an untyped DataSet that MontaRetorno turns into
        /// entities.
        /// </summary>
        public List<adatbCtr_Geral.Basica.AdatbCtr_Geral> ConsultaGeral(string GrpEmpresa, int Empresa)
        {
            DataSet dados;
            try
            {
                
                Comando = "Select GRPEMPRESA,EMPRESA,IDCONTRATO,TPCONTRATO,IDENTIFICADOR,IDENTIFICADOR_NUM,FATURAMENTO_ESPECIAL,TIPO_VARIACAO,VALCONTRATO,OBJETO,DTINICIO,DTPUBLICA,DTASSINA,DTVENC,DTCANC, MOTCANC,IDREAJUSTE,PERCREAJUSTE,DTANTREAJUSTE,DT_REAL_REAJUSTE,PERC_REAJUSTE_APL,VALCONTRATOANT,DTPRXREAJUSTE,DTPROREAJUSTE,TPPERIODO,VALPERIODO,TPFORMFAT,DTPRXEMISFAT,TPVENCFAT,DTVENCFAT,TPVALORFAT,VALORFAT,TPFORCLI,CODCADFORCLI,CODCADUNIFORCLI,TPLICITACAO,NPROCESSO,DTPROCESSO,OBS,STATUS,DTINC,HRINC,DTATU,HRATU,USUARIO,QTDCUPOM,FATURAMENTOMINIMO,IDGRUPOCONTRATO From  adatbCtr_Geral ";
                Comando = Comando + " WHERE GRPEMPRESA = '" + fnTrataAspas(GrpEmpresa) + "'";
                // With Empresa 3 the text ends in " AND EMPRESA = 3". Being an int, the value
                // needs no escaping.
                Comando = Comando + " AND EMPRESA = " + Empresa;

                dados = objDados.fnExecutaComando(Comando);
                // MontaRetorno reads each column by name, so the select list above must keep every
                // column it reads, or the mapping throws.
                Retorno = MontaRetorno(dados);
            }
            catch (BancoDados.ExcecaoBancoDados exBd)
            {
                if (exBd.Codigo == BancoDados.ExcecaoBancoDados.enmCodigoExecao.ExcecaoDadosNaoCadastrados)
                {
                    Retorno = new List<adatbCtr_Geral.Basica.AdatbCtr_Geral>();
                }
                else
                {
                    throw new Exception(((int)exBd.Codigo).ToString() + " - " + exBd.Mensagem);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return Retorno;
        }

        /// <summary>
        /// Builds a contract search from BasFiltroContrato. It has fixed group and company
        /// conditions, plus one AND clause for each filter that is switched on. The query joins
        /// tbcli so the client's RAZSOCIAL can be searched.
        /// </summary>
        public List<adatbCtr_Geral.Basica.AdatbCtr_Geral> ConsultaPesquisa(string GrpEmpresa, int Empresa, BasFiltroContrato objFiltros)
        {
            DataSet dados;
            try
            {


                // The inner join keeps only contracts whose CODCADFORCLI has a tbcli row with the
                // same CODCLIENTE and EMPRESA. A contract without such a client row never appears,
                // even with every filter off.
                Comando = "Select T1.GRPEMPRESA,T1.EMPRESA,T1.IDCONTRATO,T1.TPCONTRATO,T1.IDENTIFICADOR,T1.IDENTIFICADOR_NUM,T1.FATURAMENTO_ESPECIAL,T1.TIPO_VARIACAO,T1.VALCONTRATO,T1.OBJETO,T1.DTINICIO,T1.DTPUBLICA,T1.DTASSINA,T1.DTVENC,T1.DTCANC, T1.MOTCANC,T1.IDREAJUSTE,T1.PERCREAJUSTE,T1.DTANTREAJUSTE,T1.DT_REAL_REAJUSTE,T1.PERC_REAJUSTE_APL,T1.VALCONTRATOANT,T1.DTPRXREAJUSTE,T1.DTPROREAJUSTE,T1.TPPERIODO,T1.VALPERIODO,T1.TPFORMFAT,T1.DTPRXEMISFAT,T1.TPVENCFAT,T1.DTVENCFAT,T1.TPVALORFAT,T1.VALORFAT,T1.TPFORCLI,T1.CODCADFORCLI,T1.CODCADUNIFORCLI,T1.TPLICITACAO,T1.NPROCESSO,T1.DTPROCESSO,T1.OBS,T1.STATUS,T1.DTINC,T1.HRINC,T1.DTATU,T1.HRATU,T1.USUARIO,T1.QTDCUPOM,T1.FATURAMENTOMINIMO,T1.IDGRUPOCONTRATO From  adatbCtr_Geral as T1 inner join tbcli as T2 on T1.CODCADFORCLI = T2.CODCLIENTE AND T1.EMPRESA = T2.EMPRESA ";

                // Conditions are appended one after another, each starting with AND. The order of
                // the blocks below therefore does not change which rows match.
                Comando = Comando + " WHERE GRPEMPRESA = '" + fnTrataAspas(GrpEmpresa) + "'";
                Comando = Comando + " AND T1.EMPRESA = " + Empresa;


                // Controle de código de contrato
                if (objFiltros.IDCONTRATOINI != 0)
                {
                    // Applies only when IDCONTRATOINI is not zero, and IDCONTRATOFIM is taken as
                    // given. BETWEEN includes both ends, so INI 10 and FIM 20 keep ids 10 through
                    // 20, while a FIM below INI matches nothing.
                    Comando = Comando + " AND T1.IDCONTRATO BETWEEN " + objFiltros.IDCONTRATOINI + " AND " + objFiltros.IDCONTRATOFIM + " ";
                }

                if (objFiltros.IDENTIFICADORINI != "")
                {
                    // The identifier range compares text, so the order follows the database
                    // collation. For example, "A10" sorts between "A1" and "A2".
                    Comando = Comando + " AND T1.IDENTIFICADOR BETWEEN '" + fnTrataAspas(objFiltros.IDENTIFICADORINI) + "' AND '" + fnTrataAspas(objFiltros.IDENTIFICADORFIM) + "' ";
                }

                if (objFiltros.HabilitarTpContrato == true)
                {
                    // TPCONTRATO is appended unquoted, as a number.
                    Comando = Comando + " AND T1.TPCONTRATO = " + objFiltros.TPCONTRATO;
                }

                if (objFiltros.HabilitarDataInicio == true)
                {
                    // BETWEEN on these columns compares stored values as they are, so the bounds
                    // must use the same format as the column for the range to be meaningful.
                    Comando = Comando + " AND T1.DTINICIO BETWEEN '" + fnTrataAspas(objFiltros.DTINICIOINI) + "' AND '" + fnTrataAspas(objFiltros.DTINICIOFIM) + "' ";
                }

                if (objFiltros.HabilitarDataVencimento == true)
                {
                    // Range on DTVENC, active only when HabilitarDataVencimento is true. The
                    // bound-format rule given for DTINICIO applies here too.
                    Comando = Comando + " AND T1.DTVENC BETWEEN '" + fnTrataAspas(objFiltros.DTVENCINI) + "' AND '" + fnTrataAspas(objFiltros.DTVENCFIM) + "' ";
                }

                if (objFiltros.HabilitarDataEmissao == true)
                {
                    // Range on DTPRXEMISFAT, active only when HabilitarDataEmissao is true.
                    Comando = Comando + " AND T1.DTPRXEMISFAT BETWEEN '" + fnTrataAspas(objFiltros.DTPRXEMISFATINI) + "' AND '" + fnTrataAspas(objFiltros.DTPRXEMISFATFIM) + "' ";
                }

                if (objFiltros.HabilitarDataCancelamento == true)
                {
                    // Range on DTCANC, active only when HabilitarDataCancelamento is true.
                    Comando = Comando + " AND T1.DTCANC BETWEEN '" + fnTrataAspas(objFiltros.DTCANCINI) + "' AND '" + fnTrataAspas(objFiltros.DTCANCFIM) + "' ";
                }

                if (objFiltros.HabilitarStatus == true)
                {
                    // STATUS is turned to text with ToString before escaping. Whatever type the
                    // filter holds, it is compared as a quoted literal.
                    Comando = Comando + " AND T1.STATUS = '" + fnTrataAspas(objFiltros.STATUS.ToString()) + "' ";
                }

                if (objFiltros.HabilitarDataReajuste == true)
                {
                    // Range on DTPRXREAJUSTE, active only when HabilitarDataReajuste is true.
                    Comando = Comando + " AND T1.DTPRXREAJUSTE BETWEEN '" + fnTrataAspas(objFiltros.DTPRXREAJUSTEINI) + "' AND '" + fnTrataAspas(objFiltros.DTPRXREAJUSTEFIM) + "' ";
                }

                if (objFiltros.CODCADFORCLI != 0)
                {
                    // Zero means no client filter, so a client whose code is 0 cannot be selected
                    // this way.
                    Comando = Comando + " AND T1.CODCADFORCLI = " + objFiltros.CODCADFORCLI;
                }

                if (objFiltros.RazaoSocialCliente.Trim() != "")
                {
                    // The emptiness test trims, but the LIKE uses the untrimmed value, so " X"
                    // looks for a space before X. The % on both sides matches the text anywhere in
                    // RAZSOCIAL.
                    Comando = Comando + " AND T2.RAZSOCIAL LIKE '%" + fnTrataAspas(objFiltros.RazaoSocialCliente) + "%' ";
                }





                // SQL Server names result columns without the T1 prefix, which is why MontaRetorno
                // can read them by bare name.
                dados = objDados.fnExecutaComando(Comando);
                Retorno = MontaRetorno(dados);
            }
            catch (BancoDados.ExcecaoBancoDados exBd)
            {
                if (exBd.Codigo == BancoDados.ExcecaoBancoDados.enmCodigoExecao.ExcecaoDadosNaoCadastrados)
                {
                    Retorno = new List<adatbCtr_Geral.Basica.AdatbCtr_Geral>();
                }
                else
                {
                    throw new Exception(((int)exBd.Codigo).ToString() + " - " + exBd.Mensagem);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return Retorno;
        }

        /// <summary>
        /// Runs the command saspglo_hdr with two zero arguments and the escaped key, then returns
        /// the trimmed Prox_val column of the first returned row. It is virtual, so a subclass can
        /// replace how the value is obtained.
        /// </summary>
        public virtual string fnHDR(string Chave)
        {
            try
            {
                DataSet dados;

                Comando = "saspglo_hdr";


                // For Chave KEY the built text reads "saspglo_hdr 0,  0, 'KEY'": the command name
                // followed by three positional arguments, the last one quoted.
                Comando += " 0, ";
                Comando += " 0, ";
                Comando = Comando + "'" + fnTrataAspas(Chave) + "'";

                dados = objDados.fnExecutaComando(Comando);


                // If no row comes back, Rows[0] throws. That exception is not a BancoDados one, so
                // it reaches the caller rather than producing "".
                return dados.Tables[0].Rows[0]["Prox_val"].ToString().Trim();
            }
            catch (BancoDados.ExcecaoBancoDados exBd)
            {
                // The not-registered code gives an empty string instead of an exception.
                if (exBd.Codigo == BancoDados.ExcecaoBancoDados.enmCodigoExecao.ExcecaoDadosNaoCadastrados)
                {
                    return "";
                }
                else
                {
                    throw new Exception(((int)exBd.Codigo).ToString() + " - " + exBd.Mensagem);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }




        /// <summary>
        /// Updates a fixed subset of columns of a contract from the entity. Columns not listed
        /// here, such as OBJETO, OBS, DTCANC and MOTCANC, keep their stored values.
        /// </summary>
        public void AlterarContrato(adatbCtr_Geral.Basica.AdatbCtr_Geral entrada)
        {
            try
            {

                Comando = "UPDATE AdatbCtr_Geral ";
                // Every SET item after the first starts with " , ", so a new column is added as
                // another line of the same shape.
                Comando = Comando + " SET IDENTIFICADOR = '" + fnTrataAspas(entrada.IDENTIFICADOR) + "'" ;
                // Fractional fields are written with a decimal point whatever the current culture.
                Comando = Comando + " , IDENTIFICADOR_NUM = " + entrada.IDENTIFICADOR_NUM.ToString(CultureInfo.InvariantCulture) ;
                // Integer fields go in unquoted, while string fields go quoted and through
                // fnTrataAspas.
                Comando = Comando + " , TPCONTRATO = " + entrada.TPCONTRATO ;
                Comando = Comando + " , TPFORCLI = '" + fnTrataAspas(entrada.TPFORCLI) + "' ";
                Comando = Comando + " , STATUS = '" + fnTrataAspas(entrada.STATUS) + "'" ;
                Comando = Comando + " , DTINICIO = '" + fnTrataAspas(entrada.DTINICIO) + "'" ;
                Comando = Comando + " , DTVENC = '" + fnTrataAspas(entrada.DTVENC) + "'" ;
                Comando = Comando + " , CODCADFORCLI = " + entrada.CODCADFORCLI ;
                Comando = Comando + " , CODCADUNIFORCLI = " + entrada.CODCADUNIFORCLI ;
                // IDGRUPOCONTRATO and IDREAJUSTE are written inside quotes without fnTrataAspas.
                // The database receives them as text literals and converts them to the column
                // type.
                Comando = Comando + " , IDGRUPOCONTRATO = '" + entrada.IDGRUPOCONTRATO + "'" ;
                Comando = Comando + " , IDREAJUSTE = '" + entrada.IDREAJUSTE + "'" ;
                Comando = Comando + " , PERCREAJUSTE = " + entrada.PERCREAJUSTE.ToString(CultureInfo.InvariantCulture) ;
                Comando = Comando + " , DTANTREAJUSTE = '" + fnTrataAspas(entrada.DTANTREAJUSTE) + "'" ;
                Comando = Comando + " , DT_REAL_REAJUSTE = '" + fnTrataAspas(entrada.DT_REAL_REAJUSTE) + "'" ;
                Comando = Comando + " , DTPRXREAJUSTE = '" + fnTrataAspas(entrada.DTPRXREAJUSTE) + "'" ;
                Comando = Comando + " , DTPROREAJUSTE = '" + fnTrataAspas(entrada.DTPROREAJUSTE) + "'" ;
                Comando = Comando + " , VALCONTRATO = " + entrada.VALCONTRATO.ToString(CultureInfo.InvariantCulture) ;
                Comando = Comando + " , TPVALORFAT = '" + fnTrataAspas(entrada.TPVALORFAT) + "'" ;
                Comando = Comando + " , VALORFAT = " + entrada.VALORFAT.ToString(CultureInfo.InvariantCulture) ;
                Comando = Comando + " , DTATU = '" + fnTrataAspas(entrada.DTATU) + "'" ;
                Comando = Comando + " , HRATU = '" + fnTrataAspas(entrada.HRATU) + "'" ;
                Comando = Comando + " , DTPRXEMISFAT = '" + fnTrataAspas(entrada.DTPRXEMISFAT) + "'" ;
                Comando = Comando + " , TPVENCFAT = '" + fnTrataAspas(entrada.TPVENCFAT) + "'" ;
                Comando = Comando + " , TPPERIODO = '" + fnTrataAspas(entrada.TPPERIODO) + "'" ;
                Comando = Comando + " , FATURAMENTOMINIMO = " + entrada.FATURAMENTOMINIMO ;

                // The WHERE clause tests only IDCONTRATO, so every row with that id is updated
                // whatever its GRPEMPRESA and EMPRESA.
                Comando = Comando + " WHERE IDCONTRATO = " + entrada.IDCONTRATO ;
                objDados.sbExecutaComando(Comando);
                // The commit follows directly, so each update is committed on its own. If
                // sbExecutaComando throws, sbFazCommit is never reached.
                objDados.sbFazCommit();

            }
            catch (BancoDados.ExcecaoBancoDados exBd)
            {
                throw new Exception(((int)exBd.Codigo).ToString() + " - " + exBd.Mensagem);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Writes six columns of a contract: TPLICITACAO, DTASSINA, DTPUBLICA, DTPROCESSO,
        /// NPROCESSO and OBJETO. All other columns stay unchanged.
        /// </summary>
        public void AlterarPublico(adatbCtr_Geral.Basica.AdatbCtr_Geral entrada)
        {
            try
            {

                Comando = "UPDATE AdatbCtr_Geral ";
                // Each item ends in a comma except OBJETO, which is last. A column added after it
                // needs a comma on the OBJETO line.
                Comando = Comando + " SET TPLICITACAO = '" + fnTrataAspas(entrada.TPLICITACAO) + "',";
                Comando = Comando + " DTASSINA = '" + fnTrataAspas(entrada.DTASSINA) + "',";
                Comando = Comando + " DTPUBLICA = '" + fnTrataAspas(entrada.DTPUBLICA) + "',";
                Comando = Comando + " DTPROCESSO = '" + fnTrataAspas(entrada.DTPROCESSO) + "',";
                Comando = Comando + " NPROCESSO = '" + fnTrataAspas(entrada.NPROCESSO) + "',";
                Comando = Comando + " OBJETO = '" + fnTrataAspas(entrada.OBJETO) + "'";
                // As in AlterarContrato, the condition is the contract id alone.
                Comando = Comando + " WHERE IDCONTRATO = " + entrada.IDCONTRATO +" ";
                objDados.sbExecutaComando(Comando);
                objDados.sbFazCommit();

            }
            catch (BancoDados.ExcecaoBancoDados exBd)
            {
                throw new Exception(((int)exBd.Codigo).ToString() + " - " + exBd.Mensagem);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        /// <summary>
        /// Replaces only OBS for every row with the given contract id. A null OBS is stored as an
        /// empty string, because fnTrataAspas maps null to "".
        /// </summary>
        public void AlterarOBSContrato(string OBS, int IDCONTRATO)
        {
            try
            {

                Comando = "UPDATE AdatbCtr_Geral ";
                Comando = Comando + " SET OBS = '" + fnTrataAspas(OBS) + "' ";
                Comando = Comando + " WHERE IDCONTRATO = " + IDCONTRATO;
                objDados.sbExecutaComando(Comando);
                objDados.sbFazCommit();

            }
            catch (BancoDados.ExcecaoBancoDados exBd)
            {
                throw new Exception(((int)exBd.Codigo).ToString() + " - " + exBd.Mensagem);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public void Alterar(adatbCtr_Geral.Basica.AdatbCtr_Geral entrada)
        {
            try
            {
                Dictionary<string, object> parametros = Dados.GetParameters(entrada);

                Comando = @"Update " + Dados.GetTableName<adatbCtr_Geral.Basica.AdatbCtr_Geral>() + @"
                SET
                    " + Dados.GetColumnsForUpdate<adatbCtr_Geral.Basica.AdatbCtr_Geral>() + @"
                Where
                           IDCONTRATO = @IDCONTRATO
                ";

                // Parameterized overload of sbExecutaComando, the write counterpart of the
                // parameterized queries above.
                objDados.sbExecutaComando(Comando, parametros);
                objDados.sbFazCommit();
            }
            catch (BancoDados.ExcecaoBancoDados exBd)
            {
                throw new Exception(((int)exBd.Codigo).ToString() + " - " + exBd.Mensagem);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Inserts one contract by pasting every field into an INSERT statement. IDCONTRATO is
        /// taken from the entity as it stands, so the caller has to set it beforehand.
        /// </summary>
        public void InserirContrato(adatbCtr_Geral.Basica.AdatbCtr_Geral entrada)
        {

            #region "Inserir"

            try
            {


                // The column list and the Values list both hold 48 entries in the same order.
                // Adding, removing or moving a column in one list but not the other shifts every
                // later value into the wrong column or makes the counts differ.
                Comando = "Insert into AdatbCtr_Geral(";
                Comando = Comando + "GRPEMPRESA,";
                Comando = Comando + "EMPRESA,";
                Comando = Comando + "IDCONTRATO,";
                Comando = Comando + "TPCONTRATO,";
                Comando = Comando + "IDENTIFICADOR,";
                Comando = Comando + "IDENTIFICADOR_NUM, ";
                Comando = Comando + "FATURAMENTO_ESPECIAL,";
                Comando = Comando + "TIPO_VARIACAO,";
                Comando = Comando + "VALCONTRATO, ";
                Comando = Comando + "OBJETO, ";
                Comando = Comando + "DTINICIO,";
                Comando = Comando + "DTPUBLICA, ";
                Comando = Comando + "DTASSINA, ";
                Comando = Comando + "DTVENC, ";
                Comando = Comando + "DTCANC, ";
                Comando = Comando + "MOTCANC, ";
                Comando = Comando + "IDREAJUSTE, ";
                Comando = Comando + "PERCREAJUSTE, ";
                Comando = Comando + "DTANTREAJUSTE, ";
                Comando = Comando + "DT_REAL_REAJUSTE, ";
                Comando = Comando + "PERC_REAJUSTE_APL, ";
                Comando = Comando + "VALCONTRATOANT, ";
                Comando = Comando + "DTPRXREAJUSTE, ";
                Comando = Comando + "DTPROREAJUSTE, ";
                Comando = Comando + "TPPERIODO, ";
                Comando = Comando + "VALPERIODO, ";
                Comando = Comando + "TPFORMFAT, ";
                Comando = Comando + "DTPRXEMISFAT, ";
                Comando = Comando + "TPVENCFAT, ";
                Comando = Comando + "DTVENCFAT, ";
                Comando = Comando + "TPVALORFAT, ";
                Comando = Comando + "VALORFAT, ";
                Comando = Comando + "TPFORCLI, ";
                Comando = Comando + "CODCADFORCLI, ";
                Comando = Comando + "CODCADUNIFORCLI, ";
                Comando = Comando + "TPLICITACAO, ";
                Comando = Comando + "NPROCESSO, ";
                Comando = Comando + "DTPROCESSO, ";
                Comando = Comando + "OBS, ";

                Comando = Comando + "STATUS, ";
                Comando = Comando + "DTINC, ";
                Comando = Comando + "HRINC, ";
                Comando = Comando + "DTATU, ";
                Comando = Comando + "HRATU, ";
                Comando = Comando + "USUARIO, ";
                Comando = Comando + "QTDCUPOM, ";
                Comando = Comando + "FATURAMENTOMINIMO, ";
                Comando = Comando + "IDGRUPOCONTRATO) ";

                Comando = Comando + "Values(";
                // Numbers go in bare, and text goes inside quotes after fnTrataAspas, so a string
                // value cannot end its literal early.
                Comando = Comando + entrada.GRPEMPRESA + ",";
                Comando = Comando + entrada.EMPRESA + ",";
                Comando = Comando + entrada.IDCONTRATO + ",";
                Comando = Comando + entrada.TPCONTRATO + ",";
                Comando = Comando + "'" + fnTrataAspas(entrada.IDENTIFICADOR) + "',";
                // Beyond writing the right number, the invariant culture keeps the count intact. A
                // comma separator, as in 1234,5, would be read as two values and break the match
                // with the column list.
                Comando = Comando + entrada.IDENTIFICADOR_NUM.ToString(CultureInfo.InvariantCulture) + ",";
                Comando = Comando + entrada.FATURAMENTO_ESPECIAL + ",";
                Comando = Comando + entrada.TIPO_VARIACAO + ",";
                Comando = Comando + entrada.VALCONTRATO.ToString(CultureInfo.InvariantCulture) + ",";
                Comando = Comando + "'" + fnTrataAspas(entrada.OBJETO) + "',";
                Comando = Comando + "'" + fnTrataAspas(entrada.DTINICIO) + "',";
                Comando = Comando + "'" + fnTrataAspas(entrada.DTPUBLICA) + "',";
                Comando = Comando + "'" + fnTrataAspas(entrada.DTASSINA) + "',";
                Comando = Comando + "'" + fnTrataAspas(entrada.DTVENC) + "',";
                Comando = Comando + "'" + fnTrataAspas(entrada.DTCANC) + "',";
                Comando = Comando + "'" + fnTrataAspas(entrada.MOTCANC) + "',";
                // IDREAJUSTE is unquoted here, whereas AlterarContrato writes it inside quotes.
                Comando = Comando + entrada.IDREAJUSTE + ",";
                Comando = Comando + entrada.PERCREAJUSTE.ToString(CultureInfo.InvariantCulture) + ",";
                Comando = Comando + "'" + fnTrataAspas(entrada.DTANTREAJUSTE) + "',";
                Comando = Comando + "'" + fnTrataAspas(entrada.DT_REAL_REAJUSTE) + "',";
                Comando = Comando + entrada.PERC_REAJUSTE_APL.ToString(CultureInfo.InvariantCulture) + ",";
                Comando = Comando + entrada.VALCONTRATOANT.ToString(CultureInfo.InvariantCulture) + ",";
                Comando = Comando + "'" + fnTrataAspas(entrada.DTPRXREAJUSTE) + "',";
                Comando = Comando + "'" + fnTrataAspas(entrada.DTPROREAJUSTE) + "',";
                Comando = Comando + "'" + fnTrataAspas(entrada.TPPERIODO) + "',";
                Comando = Comando + "'" + fnTrataAspas(entrada.VALPERIODO) + "',";
                Comando = Comando + "'" + fnTrataAspas(entrada.TPFORMFAT) + "',";
                Comando = Comando + "'" + fnTrataAspas(entrada.DTPRXEMISFAT) + "',";
                Comando = Comando + "'" + fnTrataAspas(entrada.TPVENCFAT) + "',";
                Comando = Comando + "'" + fnTrataAspas(entrada.DTVENCFAT) + "',";
                Comando = Comando + "'" + fnTrataAspas(entrada.TPVALORFAT) + "',";
                Comando = Comando + entrada.VALORFAT.ToString(CultureInfo.InvariantCulture) + ",";
                Comando = Comando + "'" + fnTrataAspas(entrada.TPFORCLI) + "',";
                Comando = Comando + entrada.CODCADFORCLI + ",";
                Comando = Comando + entrada.CODCADUNIFORCLI + ",";
                Comando = Comando + "'" + fnTrataAspas(entrada.TPLICITACAO) + "',";
                Comando = Comando + "'" + fnTrataAspas(entrada.NPROCESSO) + "',";
                Comando = Comando + "'" + fnTrataAspas(entrada.DTPROCESSO) + "',";
                Comando = Comando + "'" + fnTrataAspas(entrada.OBS) + "',";

                Comando = Comando + "'" + fnTrataAspas(entrada.STATUS) + "',";
                Comando = Comando + "'" + fnTrataAspas(entrada.DTINC) + "',";
                Comando = Comando + "'" + fnTrataAspas(entrada.HRINC) + "',";
                Comando = Comando + "'" + fnTrataAspas(entrada.DTATU) + "',";
                Comando = Comando + "'" + fnTrataAspas(entrada.HRATU) + "',";
                Comando = Comando + "'" + fnTrataAspas(entrada.USUARIO) + "',";
                Comando = Comando + entrada.QTDCUPOM + ",";
                Comando = Comando + entrada.FATURAMENTOMINIMO + ",";
                // IDGRUPOCONTRATO is the last value, so it closes the list with ")" instead of a
                // comma.
                Comando = Comando + entrada.IDGRUPOCONTRATO + ")";

                objDados.sbExecutaComando(Comando);
                // Committed immediately; if the insert throws, the commit is skipped.
                objDados.sbFazCommit();
            }
            catch (BancoDados.ExcecaoBancoDados exBd)
            {
                throw new Exception(((int)exBd.Codigo).ToString() + " - " + exBd.Mensagem);
            }
            catch (Exception ex)
            {
                throw ex;
            }
            #endregion
        }

        /// <summary>
        /// Generic insert. GetColumnsForInsert supplies the column list and GetValuesForInsert the
        /// values part for this entity. The dictionary from GetParameters is passed along to fill
        /// any placeholders in that part.
        /// </summary>
        public void Inserir(adatbCtr_Geral.Basica.AdatbCtr_Geral entrada)
        {

            #region "Inserir"

            try
            {
                Dictionary<string, object> parametros = Dados.GetParameters(entrada);

                Comando = @"Insert into " + Dados.GetTableName<adatbCtr_Geral.Basica.AdatbCtr_Geral>() + @" (
                    " + Dados.GetColumnsForInsert<adatbCtr_Geral.Basica.AdatbCtr_Geral>() + @"              
                ) Values (
                    " + Dados.GetValuesForInsert<adatbCtr_Geral.Basica.AdatbCtr_Geral>(entrada) + @"
                )
                ";

                objDados.sbExecutaComando(Comando, parametros);
                objDados.sbFazCommit();
            }
            catch (BancoDados.ExcecaoBancoDados exBd)
            {
                throw new Exception(((int)exBd.Codigo).ToString() + " - " + exBd.Mensagem);
            }
            catch (Exception ex)
            {
                throw ex;
            }
            #endregion
        }

        /// <summary>
        /// Converts the first table of a DataSet into entities, one per row in row order. Inside
        /// this method the parameter named Dados hides the BancoDados.Dados class, so Dados here
        /// always means the DataSet.
        /// </summary>
        public List<adatbCtr_Geral.Basica.AdatbCtr_Geral> MontaRetorno(DataSet Dados)
        {
            List<adatbCtr_Geral.Basica.AdatbCtr_Geral> retorno;


            try
            {
                retorno = new List<adatbCtr_Geral.Basica.AdatbCtr_Geral>();

                adatbCtr_Geral.Basica.AdatbCtr_Geral Item;

                // An empty table yields an empty list. A DataSet with no table makes Tables[0]
                // throw, and that exception is rethrown to the caller.
                foreach (DataRow item in Dados.Tables[0].Rows)
                {
                    Item = new adatbCtr_Geral.Basica.AdatbCtr_Geral();

                    // A NULL cell gives "" from ToString, so numeric columns read 0 for NULL. Any
                    // other text goes to int.Parse, which throws on non-integer text and aborts
                    // the whole list.
                    Item.GRPEMPRESA = item["GRPEMPRESA"].ToString() == "" ? 0 : int.Parse(item["GRPEMPRESA"].ToString());
                    Item.EMPRESA = item["EMPRESA"].ToString() == "" ? 0 : int.Parse(item["EMPRESA"].ToString());
                    Item.IDCONTRATO = item["IDCONTRATO"].ToString() == "" ? 0 : int.Parse(item["IDCONTRATO"].ToString());
                    Item.TPCONTRATO = item["TPCONTRATO"].ToString() == "" ? 0 : int.Parse(item["TPCONTRATO"].ToString());
                    Item.IDENTIFICADOR = item["IDENTIFICADOR"].ToString();
                    // double.Parse and float.Parse use the current culture, as does ToString on a
                    // numeric cell. A value such as 1500.75 therefore converts back under any
                    // culture when the cell holds a number.
                    Item.IDENTIFICADOR_NUM = item["IDENTIFICADOR_NUM"].ToString() == "" ? 0 : double.Parse(item["IDENTIFICADOR_NUM"].ToString());
                    Item.FATURAMENTO_ESPECIAL = item["FATURAMENTO_ESPECIAL"].ToString() == "" ? 0 : int.Parse(item["FATURAMENTO_ESPECIAL"].ToString());
                    Item.TIPO_VARIACAO = item["TIPO_VARIACAO"].ToString() == "" ? 0 : int.Parse(item["TIPO_VARIACAO"].ToString());
                    Item.VALCONTRATO = item["VALCONTRATO"].ToString() == "" ? 0 : double.Parse(item["VALCONTRATO"].ToString());
                    Item.OBJETO = item["OBJETO"].ToString();
                    // Text and date columns are copied with ToString, so NULL becomes "". Dates
                    // arrive in whatever text form ToString gives for their stored type.
                    Item.DTINICIO = item["DTINICIO"].ToString();
                    Item.DTPUBLICA = item["DTPUBLICA"].ToString();
                    Item.DTASSINA = item["DTASSINA"].ToString();
                    Item.DTVENC = item["DTVENC"].ToString();
                    Item.DTCANC = item["DTCANC"].ToString();
                    Item.MOTCANC = item["MOTCANC"].ToString();
                    Item.IDREAJUSTE = item["IDREAJUSTE"].ToString() == "" ? 0 : int.Parse(item["IDREAJUSTE"].ToString());
                    // PERCREAJUSTE and PERC_REAJUSTE_APL are parsed as float, which keeps about
                    // seven significant digits.
                    Item.PERCREAJUSTE = item["PERCREAJUSTE"].ToString() == "" ? 0 : float.Parse(item["PERCREAJUSTE"].ToString());
                    Item.DTANTREAJUSTE = item["DTANTREAJUSTE"].ToString();
                    Item.DT_REAL_REAJUSTE = item["DT_REAL_REAJUSTE"].ToString();
                    Item.PERC_REAJUSTE_APL = item["PERC_REAJUSTE_APL"].ToString() == "" ? 0 : float.Parse(item["PERC_REAJUSTE_APL"].ToString());
                    Item.VALCONTRATOANT = item["VALCONTRATOANT"].ToString() == "" ? 0 : double.Parse(item["VALCONTRATOANT"].ToString());
                    Item.DTPRXREAJUSTE = item["DTPRXREAJUSTE"].ToString();
                    Item.DTPROREAJUSTE = item["DTPROREAJUSTE"].ToString();
                    Item.TPPERIODO = item["TPPERIODO"].ToString();
                    Item.VALPERIODO = item["VALPERIODO"].ToString();
                    Item.TPFORMFAT = item["TPFORMFAT"].ToString();
                    Item.DTPRXEMISFAT = item["DTPRXEMISFAT"].ToString();
                    Item.TPVENCFAT = item["TPVENCFAT"].ToString();
                    Item.DTVENCFAT = item["DTVENCFAT"].ToString();
                    Item.TPVALORFAT = item["TPVALORFAT"].ToString();
                    Item.VALORFAT = item["VALORFAT"].ToString() == "" ? 0 : double.Parse(item["VALORFAT"].ToString());
                    Item.TPFORCLI = item["TPFORCLI"].ToString();
                    Item.CODCADFORCLI = item["CODCADFORCLI"].ToString() == "" ? 0 : int.Parse(item["CODCADFORCLI"].ToString());
                    Item.CODCADUNIFORCLI = item["CODCADUNIFORCLI"].ToString() == "" ? 0 : int.Parse(item["CODCADUNIFORCLI"].ToString());
                    Item.TPLICITACAO = item["TPLICITACAO"].ToString();
                    Item.NPROCESSO = item["NPROCESSO"].ToString();
                    Item.DTPROCESSO = item["DTPROCESSO"].ToString();
                    Item.OBS = item["OBS"].ToString();
                    Item.STATUS = item["STATUS"].ToString();
                    Item.DTINC = item["DTINC"].ToString();
                    Item.HRINC = item["HRINC"].ToString();
                    Item.DTATU = item["DTATU"].ToString();
                    Item.HRATU = item["HRATU"].ToString();
                    Item.USUARIO = item["USUARIO"].ToString();
                    Item.QTDCUPOM = item["QTDCUPOM"].ToString() == "" ? 0 : int.Parse(item["QTDCUPOM"].ToString());
                    Item.FATURAMENTOMINIMO = item["FATURAMENTOMINIMO"].ToString() == "" ? 0 : int.Parse(item["FATURAMENTOMINIMO"].ToString());
                    Item.IDGRUPOCONTRATO = item["IDGRUPOCONTRATO"].ToString() == "" ? 0 : int.Parse(item["IDGRUPOCONTRATO"].ToString());


                    // Rows are added in the order the DataSet returned them; no sorting happens
                    // here.
                    retorno.Add(Item);
                }



            }
            catch (Exception ex)
            {

                throw ex;
            }
            return retorno;
        }


        #endregion
    }
}
