/*
 * Reads and writes BasDoc_Itm rows through one Dados connection that each constructor opens and
 * Dispose closes. The generic reads take their column list and table name from Dados and fill
 * BasDoc_Itm objects with fnExecutaComando<BasDoc_Itm>. In those reads a NaoExisteRegistro error
 * becomes an empty list, and any other database error is rethrown as a plain Exception whose
 * message is "code - message". Each write runs one command and then commits on the same
 * connection. ItemICMS and ConsultaUNDMAT query other tables into a DataSet and read its first
 * row. The protected constructors let the MySQL and Oracle subclasses choose the database type;
 * the public ones fix it to SQL Server.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using Configuracao;
using BancoDados;
using basDoc_Itm.Basica;
using sa_glo_FuncoesGlobais;
using sa_cad_Cliente.Camadas.Repositorio;
using sa_cad_Cliente.Basica;
using sa_cad_Vendedor.Camadas.Negocio;
using sa_cad_TipoMovimento.Camadas.Negocio;
using sa_cad_transportadora.Camadas.Negocio;
using sa_cad_Vendedor.Basica;
using sa_ctr_Contrato.Camadas.Negocio;
using sa_cad_TipoMovimento.Basica;
using sa_cad_transportadora.Basica;
using sa_ctr_Contrato.Basicas;
using sa_cad_RepComercial.Camadas.Negocio;
using sa_cad_CFOP.Camadas.Negocio;
using sa_ctr_Tpcontrato.Camadas.Negocio;
using sa_cad_RepComercial.Basica;
using sa_cad_CFOP.Basica;
using sa_ctr_Tpcontrato.Basica;
using sa_log_OrdemServico.Camadas.Negocio;
using sa_log_OrdemServico.Basicas;
using sa_ctr_Cadastros.Camadas.Repositorio;
using sa_ctr_Cadastros.Camadas.Negocio;
using sactr_GrpContrato.Camadas.Negocio;
using sactr_GrpContrato.Basica;
using sa_ctr_Cadastros.Basicas;
using sa_ctr_Coleta.Camadas.Negocio;
using sa_ctr_Coleta.Basicas;
using sa_cad_transportadora.Camadas.Repositorio;

namespace basDoc_Itm.Camadas.Repositorio
{
    public class RepBasDoc_Itm_SqlServer : IRepBasDoc_Itm
    {
        /// <summary>
        /// Single connection used by every method; each constructor creates it, so it is set after
        /// construction, and Dispose closes it.
        /// </summary>
        protected Dados objDados;
        /// <summary>
        /// Shared scratch field: each method overwrites it with its own command text before running
        /// it.
        /// </summary>
        protected string Comando;

        /// <summary>
        /// Shared result of the list queries; each one assigns it (an empty list on
        /// NaoExisteRegistro) and returns it.
        /// </summary>
        protected List<BasDoc_Itm> Retorno;

        /// <summary>
        /// The protected overloads take the database type from subclasses; the public ones below
        /// always pass SqlServer.
        /// </summary>
        protected RepBasDoc_Itm_SqlServer(string Servidor, string Banco, string UsuarioBanco, string SenhaBanco, int IdConexao, Dados.enmTipoBanco tipobanco)
        {
            objDados = new Dados(Servidor, Banco, UsuarioBanco, SenhaBanco, tipobanco, IdConexao);
        }
        protected RepBasDoc_Itm_SqlServer(string Servidor, string Banco, string UsuarioBanco, string SenhaBanco, Dados.enmTipoBanco tipobanco)
        {
            objDados = new Dados(Servidor, Banco, UsuarioBanco, SenhaBanco, tipobanco);
        }

        public RepBasDoc_Itm_SqlServer(string Servidor, string Banco, string UsuarioBanco, string SenhaBanco, int IdConexao)
        {
            objDados = new Dados(Servidor, Banco, UsuarioBanco, SenhaBanco, Dados.enmTipoBanco.SqlServer, IdConexao);
        }
        public RepBasDoc_Itm_SqlServer(string Servidor, string Banco, string UsuarioBanco, string SenhaBanco)
        {
            objDados = new Dados(Servidor, Banco, UsuarioBanco, SenhaBanco, Dados.enmTipoBanco.SqlServer);
        }
        public void Dispose()
        {
            try
            {
                // Close errors are swallowed, so Dispose never throws.
                objDados.sbFechaBanco();
            }
            catch (Exception)
            {
            }
        }

        public List<BasDoc_Itm> ConsultaTodos()
        {
            try
            {
                // Column list and table name are both derived by Dados from BasDoc_Itm; no filter
                // is applied, so every row is returned.
                Comando = @"Select
                                 " + Dados.GetColumns<BasDoc_Itm>() + @"
                From
                                 " + Dados.GetTableName<BasDoc_Itm>() + @"
                ";

                Retorno = objDados.fnExecutaComando<BasDoc_Itm>(Comando);
            }
            catch (ExcecaoBancoDados e)
            {
                // Dados reports "no rows" as an exception; it is turned into an empty list, so
                // callers get an empty list rather than an error.
                if (e.Codigo == ExcecaoBancoDados.enmCodigoExecao.NaoExisteRegistro)
                {
                    Retorno = new List<BasDoc_Itm>();
                }
                else
                {
                    // Other database errors become a plain Exception whose message starts with the
                    // integer code: code 23 with text T gives "23 - T". NegBasDoc_Itm.Persistir
                    // reads those leading digits.
                    throw new Exception(((int)e.Codigo).ToString() + " - " + e.Mensagem);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return Retorno;
        }
        /// <summary>
        /// The limit is written straight into the text, in the syntax of the database type: "top N"
        /// for SQL Server, "Limit N" for MySQL and "ROWNUM <= N" for Oracle.
        /// </summary>
        public List<BasDoc_Itm> ConsultaTodos(int limite)
        {
            try
            {
                // Any type other than SqlServer and MySql, Oracle included, falls to the ROWNUM
                // branch.
                if (objDados.TipoBanco == Dados.enmTipoBanco.SqlServer)
                {
                // limite is an int, so it is inserted as plain digits: limite 50 gives "Select top
                // 50" followed by the columns and table.
                Comando = string.Format(@"Select top {0}
                                 {1}
                From
                                 {2}
                ", limite, Dados.GetColumns<BasDoc_Itm>(), Dados.GetTableName<BasDoc_Itm>()
                );
                }
                else if (objDados.TipoBanco == Dados.enmTipoBanco.MySql)
                {
                    // Same placeholders as above; only the position of {0} changes, moving after
                    // the From clause.
                    Comando = string.Format(
                    @"Select
                                 {1}
                From
                                 {2}
                Limit {0}
                ", limite, Dados.GetColumns<BasDoc_Itm>(), Dados.GetTableName<BasDoc_Itm>());
                }
                else
                {
                    Comando = string.Format(
                    @"Select
                                 {1}
                From
                                 {2}
                Where ROWNUM <= {0}
                ", limite, Dados.GetColumns<BasDoc_Itm>(), Dados.GetTableName<BasDoc_Itm>());
                }

                // No branch gives an Order By, so which rows fall within the limit is up to the
                // database.
                Retorno = objDados.fnExecutaComando<BasDoc_Itm>(Comando);
            }
            catch (ExcecaoBancoDados e)
            {
                if (e.Codigo == ExcecaoBancoDados.enmCodigoExecao.NaoExisteRegistro)
                {
                    Retorno = new List<BasDoc_Itm>();
                }
                else
                {
                    throw new Exception(((int)e.Codigo).ToString() + " - " + e.Mensagem);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return Retorno;
        }

        public List<BasDoc_Itm> Consulta01(int iDCONTRATO, int iTEM)
        {
            try
            {
                // Keys are the placeholder names without the @ prefix; the values travel as
                // parameters rather than as text.
                Dictionary<string, object> Parametros = new Dictionary<string, object>();
                Parametros.Add("IDCONTRATO", iDCONTRATO);
                Parametros.Add("ITEM", iTEM);

                Comando = @"Select
                                 " + Dados.GetColumns<BasDoc_Itm>() + @"
                From
                                 " + Dados.GetTableName<BasDoc_Itm>() + @"
                Where
                           IDCONTRATO = @IDCONTRATO
                           and ITEM = @ITEM                    
                ";

                Retorno = objDados.fnExecutaComando<BasDoc_Itm>(Comando, Parametros);
            }
            catch (ExcecaoBancoDados e)
            {
                if (e.Codigo == ExcecaoBancoDados.enmCodigoExecao.NaoExisteRegistro)
                {
                    Retorno = new List<BasDoc_Itm>();
                }
                else
                {
                    throw new Exception(((int)e.Codigo).ToString() + " - " + e.Mensagem);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return Retorno;
        }
        /// <summary>
        /// Overload keyed by GRPEMPRESA, EMPRESA, IDCONTRATO and CODMAT instead of ITEM, with the
        /// same empty-list and error rules as the other reads.
        /// </summary>
        public List<BasDoc_Itm> Consulta01(int gRPEMPRESA, int eMPRESA, int iDCONTRATO, string cODMAT)
        {
            try
            {
                Dictionary<string, object> Parametros = new Dictionary<string, object>();
                Parametros.Add("GRPEMPRESA", gRPEMPRESA);
                Parametros.Add("EMPRESA", eMPRESA);
                Parametros.Add("IDCONTRATO", iDCONTRATO);
                // cODMAT goes as a parameter, so quotes in it need no escaping. It is passed
                // unchanged, unlike Alterar and Deletar, which turn a null CODMAT into an empty
                // string.
                Parametros.Add("CODMAT", cODMAT);

                Comando = @"Select
                                 " + Dados.GetColumns<BasDoc_Itm>() + @"
                From
                                 " + Dados.GetTableName<BasDoc_Itm>() + @"
                Where
                           GRPEMPRESA = @GRPEMPRESA
                           and EMPRESA = @EMPRESA
                           and IDCONTRATO = @IDCONTRATO
                           and CODMAT = @CODMAT                    
                ";

                Retorno = objDados.fnExecutaComando<BasDoc_Itm>(Comando, Parametros);
            }
            catch (ExcecaoBancoDados e)
            {
                if (e.Codigo == ExcecaoBancoDados.enmCodigoExecao.NaoExisteRegistro)
                {
                    Retorno = new List<BasDoc_Itm>();
                }
                else
                {
                    throw new Exception(((int)e.Codigo).ToString() + " - " + e.Mensagem);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return Retorno;
        }

        // Descrição: Consulta os Itens do contrato
        public List<BasDoc_Itm> Consulta02(int GRPEmpresa, int Empresa, int IdContrato)
        {           
            try
            {
                // The verbatim block ends with a newline, which keeps the WHERE appended below
                // apart from the table name.
                Comando = @"Select
                                 " + Dados.GetColumns<BasDoc_Itm>() + @"
                From
                                 " + Dados.GetTableName<BasDoc_Itm>() + @"
                ";

                // The three ints are written into the text; each ToString yields only digits and
                // an optional minus sign. For example, 1, 2 and 300 give "WHERE GRPEMPRESA = 1 AND
                // EMPRESA = 2 AND IDCONTRATO = 300".
                Comando += "WHERE GRPEMPRESA = " + GRPEmpresa.ToString();
                Comando += " AND EMPRESA = " + Empresa.ToString();
                Comando += " AND IDCONTRATO = " + IdContrato.ToString();

                Retorno = objDados.fnExecutaComando<BasDoc_Itm>(Comando);
            }
            catch (ExcecaoBancoDados e)
            {
                if (e.Codigo == ExcecaoBancoDados.enmCodigoExecao.NaoExisteRegistro)
                {
                    Retorno = new List<BasDoc_Itm>();
                }
                else
                {
                    throw new Exception(((int)e.Codigo).ToString() + " - " + e.Mensagem);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return Retorno;
        }

        public string ItemICMS(string Empresa, string Codigo)
        {
            string VALOR_RETORNO = "";
            try
            {               
                // Reads PercICMS from TBICM by Empresa and Codigo, both compared as quoted text.
                Comando = @" SELECT PercICMS FROM TBICM WHERE ";
                // Null becomes an empty string and each single quote is doubled, so a code of O'X
                // is written as 'O''X'.
                Comando += "Empresa = '" + (Empresa ?? "").Replace("'", "''") + "'";
                Comando += " AND Codigo  = '" + (Codigo ?? "").Replace("'", "''") + "'";

                DataSet dtsQuery = objDados.fnExecutaComando(Comando);
                // Only the first row is read; an empty value, including a database null whose
                // ToString is empty, is returned as "0".
                VALOR_RETORNO = dtsQuery.Tables[0].Rows[0]["PercICMS"].ToString() == "" ? "0" : dtsQuery.Tables[0].Rows[0]["PercICMS"].ToString();

            }
            catch (Exception)
            {
                // Any failure also yields "0", whether no matching row makes Rows[0] throw or the
                // database reports an error.
                return "0";
            }

            return VALOR_RETORNO;
        }

        public void Deletar(BasDoc_Itm entrada)
        {
            try
            {
                Dictionary<string, object> Parametros = new Dictionary<string, object>();
                // CODMAT goes as a parameter, with null sent as an empty string; the four numeric
                // key fields are written into the text.
                Parametros.Add("CODMAT", entrada.CODMAT ?? "");

                // The table name is written literally here, not taken from Dados.GetTableName as
                // in the reads.
                Comando = @"DELETE FROM ADATBCTR_DOCUME_ITM ";
                Comando += "WHERE ";
                Comando += " GRPEMPRESA = " + entrada.GRPEMPRESA.ToString();
                Comando += " AND EMPRESA = " + entrada.EMPRESA.ToString();
                Comando += " AND IDCONTRATO = " + entrada.IDCONTRATO.ToString();
                Comando += " AND ITEM = " + entrada.ITEM.ToString();
                Comando += " AND CODMAT = @CODMAT ";

                objDados.sbExecutaComando(Comando, Parametros);
                // The commit runs only after the delete succeeds. An exception skips it, and
                // database errors are rethrown in the "code - message" form.
                objDados.sbFazCommit();
            }
            catch (ExcecaoBancoDados ex)
            {
                throw new Exception(((int)ex.Codigo).ToString() + " - " + ex.Mensagem);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public void Alterar(BasDoc_Itm entrada)
        {
            try
            {
                // String columns go as parameters with null turned into an empty string; numeric
                // and key columns are written into the text.
                Dictionary<string, object> Parametros = new Dictionary<string, object>();
                Parametros.Add("CODMAT", entrada.CODMAT ?? "");
                Parametros.Add("CODMAT2", entrada.CODMAT2 ?? "");
                Parametros.Add("DSCMAT", entrada.DSCMAT ?? "");
                Parametros.Add("UNDMAT", entrada.UNDMAT ?? "");
                Parametros.Add("SITTRIB", entrada.SITTRIB ?? "");
                Parametros.Add("CCUSTO", entrada.CCUSTO ?? "");
                Parametros.Add("DTATU", entrada.DTATU ?? "");
                Parametros.Add("HRATU", entrada.HRATU ?? "");
                Parametros.Add("USUARIO", entrada.USUARIO ?? "");

                Comando = @"UPDATE  ADATBCTR_DOCUME_ITM ";
                Comando += "SET";
                Comando += " STATUS = " + entrada.STATUS.ToString() + ", ";
                Comando += " CODMAT = @CODMAT, ";
                Comando += " CODMAT2 = @CODMAT2, ";
                Comando += " DSCMAT = @DSCMAT, ";
                Comando += " UNDMAT = @UNDMAT, ";
                // Numbers are printed with the current culture and commas are then replaced by
                // dots, so 12.5 printed as "12,5" under a comma-decimal culture is sent as 12.5.
                // QTDUND alone is wrapped in quotes, which leaves the conversion of that text to
                // the database.
                Comando += " QTDUND = '" + entrada.QTDUND.ToString().Replace(",", ".") + "', ";
                Comando += " VALUNIT = " + entrada.VALUNIT.ToString().Replace(",", ".") + ", ";
                Comando += " QTDMAT = " + entrada.QTDMAT.ToString().Replace(",",".") + ", ";
                Comando += " PERCIPI = " + entrada.PERCIPI.ToString().Replace(",", ".") + ", ";
                Comando += " PERCICMS = " + entrada.PERCICMS.ToString().Replace(",", ".") + ", ";
                Comando += " SITTRIB = @SITTRIB, ";
                Comando += " PERCICMSS = " + entrada.PERCICMSS.ToString().Replace(",", ".") + ", ";
                Comando += " CCUSTO = @CCUSTO, ";
                Comando += " VALTOTAL = " + entrada.VALTOTAL.ToString().Replace(",", ".") + ", ";
                Comando += " DTATU = @DTATU, ";
                Comando += " HRATU = @HRATU, ";
                Comando += " USUARIO = @USUARIO, ";
                Comando += " VALEXCEDENTE = " + entrada.VALEXCEDENTE.ToString().Replace(",", ".") + ", ";
                // TPMOV ends the SET list, so it carries no trailing comma.
                Comando += " TPMOV = " + entrada.TPMOV.ToString() + " ";
                Comando += " WHERE ";
                // Rows are matched on GRPEMPRESA, EMPRESA, IDCONTRATO and ITEM only; CODMAT is
                // part of the SET, so this update can change it.
                Comando += " GRPEMPRESA = " + entrada.GRPEMPRESA.ToString();
                Comando += " AND EMPRESA = " + entrada.EMPRESA.ToString();
                Comando += " AND IDCONTRATO = " + entrada.IDCONTRATO.ToString();
                Comando += " AND ITEM = " + entrada.ITEM.ToString();
                
                objDados.sbExecutaComando(Comando, Parametros);
                // Commits after the update. Whether an update matching no rows raises an error
                // depends on Dados; NegBasDoc_Itm.Persistir falls back to Inserir only on an error
                // whose code text starts with "23".
                objDados.sbFazCommit();

            }
            catch (ExcecaoBancoDados e)
            {
                // Wrapped as "code - message" so that callers such as Persistir can read the code
                // from the message.
                throw new Exception(((int)e.Codigo).ToString() + " - " + e.Mensagem);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public void Inserir(BasDoc_Itm entrada)
        {
            try
            {
                // Parameters, column list and value list are all derived by Dados from the
                // BasDoc_Itm type and this entity, so the insert covers the fields Dados maps
                // rather than a fixed list.
                Dictionary<string, object> Parametros = Dados.GetParameters<BasDoc_Itm>(entrada);

                Comando = @"Insert into " + Dados.GetTableName<BasDoc_Itm>() + @" (
                    " + Dados.GetColumnsForInsert<BasDoc_Itm>() + @"              
                ) Values (
                    " + Dados.GetValuesForInsert<BasDoc_Itm>(entrada) + @"
                )
                ";

                objDados.sbExecutaComando(Comando, Parametros);
                // Committed only after the insert runs without error.
                objDados.sbFazCommit();
            }
            catch (ExcecaoBancoDados ex)
            {
                throw new Exception(((int)ex.Codigo).ToString() + " - " + ex.Mensagem);
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        public BasDoc_Itm ConsultaUNDMAT(string CodItem, int Empresa, int GRPEmpresa)
        {
            BasDoc_Itm _basDoc_Itm;
            try
            {
                // A new entity is returned with only UNDMAT and QTDUND filled; every other
                // selected column is read but discarded.
                _basDoc_Itm = new BasDoc_Itm();

                Comando = "SELECT ";
                Comando += " T3.CCUSTO, ";
                Comando += " T1.EMPRESA, ";
                Comando += " T1.CODEQUIV,  ";
                Comando += " T1.TIPO,  ";
                Comando += " T1.CODITEM,  ";
                Comando += " T1.UNDITEM, ";
                Comando += " T1.QTDUND,  ";
                Comando += " T1.VALOR,  ";
                Comando += " T1.PERVALOR, ";
                Comando += " T1.NIVEL, ";
                Comando += " T1.DTIPROM, ";
                Comando += " T1.DTFPROM, ";
                Comando += " T1.PRCPROM, ";
                Comando += " T1.STTR, ";
                Comando += " T1.DSCITEM, ";
                Comando += " T1.GRPITEM, ";
                Comando += " T1.GRPITEM2, ";
                Comando += " T1.GRPITEM3, ";
                Comando += " T1.GRPITEM4, ";
                Comando += " T1.ULTCFORN, ";
                Comando += " T1.RAZFORNEC, ";
                Comando += " T1.CODREF, ";
                Comando += " T1.DISPON, ";
                Comando += " T1.IPI, ";
                Comando += " T1.CLASFISCAL, ";
                Comando += " T1.SITTRIB , ";
                Comando += " T1.PERCISEN, ";
                Comando += " T1.CODICMSS, ";
                Comando += " T1.PERCOMIS, ";
                Comando += " T1.PERDESC, ";
                Comando += " T1.FOTO, ";
                Comando += " T1.MENSAGEM, ";
                Comando += " T2.DSCUND ";
                // Three tables are joined through the Where: T1 to T3 on EMPRESA and CODITEM, and
                // T1.UNDITEM to T2.CODIGO.
                Comando += " FROM TBMATEQ T1, TBUND T2, TBMAT T3  ";
                // Items are filtered by Empresa, while units in TBUND are filtered by GRPEmpresa.
                Comando += " WHERE T1.EMPRESA  =  " + Empresa.ToString();
                Comando += " AND  T1.TIPO = 1  ";
                // CodItem is quoted with single quotes doubled and null treated as empty, as in
                // ItemICMS.
                Comando += " AND  T1.CODITEM = '" + (CodItem ?? "").Replace("'", "''") + "' ";
                Comando += " AND  T1.EMPRESA = T3.EMPRESA  ";
                Comando += " AND  T1.CODITEM   = T3.CODITEM ";
                Comando += " AND  T2.EMPRESA = " + GRPEmpresa.ToString();
                Comando += " AND T2.CODIGO = T1.UNDITEM ";

                DataSet dtset = objDados.fnExecutaComando(Comando);
                // Only the first row is used; with no match, Rows[0] throws and the exception goes
                // to the caller.
                _basDoc_Itm.UNDMAT = dtset.Tables[0].Rows[0]["UNDITEM"].ToString().Trim();
                // float.Parse follows the current culture, so the text must use that culture's
                // decimal separator; "2,5" parses to 2.5 under a comma-decimal culture.
                _basDoc_Itm.QTDUND = float.Parse(dtset.Tables[0].Rows[0]["QTDUND"].ToString().Trim());

            }
            catch (Exception ex)
            {
                throw ex;
            }

            return _basDoc_Itm;
        }
        public List<BasDoc_ItmExtendida> MontaRetornoExtendido(DataSet dtset)
        {
            List<BasDoc_ItmExtendida> _basDoc_ItmExtendida;
            try
            {
                _basDoc_ItmExtendida = new List<BasDoc_ItmExtendida>();
                // Builds one BasDoc_ItmExtendida per row of the first table, in row order.
                for (int i = 0; i < dtset.Tables[0].Rows.Count; i++)
                {
                    BasDoc_ItmExtendida parametros = new BasDoc_ItmExtendida();
                    parametros.GRPEMPRESA = int.Parse(dtset.Tables[0].Rows[i][""].ToString());
                    parametros.EMPRESA = int.Parse(dtset.Tables[0].Rows[i][""].ToString());
                    parametros.ITEM = int.Parse(dtset.Tables[0].Rows[i][""].ToString());
                    parametros.CODMAT = dtset.Tables[0].Rows[i][""].ToString();
                    parametros.CODMAT2 = dtset.Tables[0].Rows[i][""].ToString();
                    parametros.IDCONTRATO = int.Parse(dtset.Tables[0].Rows[i][""].ToString());
                    parametros.STATUS = int.Parse(dtset.Tables[0].Rows[i][""].ToString());
                    parametros.UNDMAT = dtset.Tables[0].Rows[i][""].ToString();
                    parametros.QTDUND = float.Parse(dtset.Tables[0].Rows[i][""].ToString());
                    parametros.DSCMAT = dtset.Tables[0].Rows[i][""].ToString();
                    parametros.VALUNIT = float.Parse(dtset.Tables[0].Rows[i][""].ToString());
                    parametros.QTDMAT = float.Parse(dtset.Tables[0].Rows[i][""].ToString());
                    parametros.VALTOTAL = double.Parse(dtset.Tables[0].Rows[i][""].ToString());
                    parametros.SITTRIB = dtset.Tables[0].Rows[i][""].ToString();
                    parametros.CCUSTO = dtset.Tables[0].Rows[i][""].ToString();
                    parametros.PERCIPI = float.Parse(dtset.Tables[0].Rows[i][""].ToString());
                    parametros.PERCICMS = float.Parse(dtset.Tables[0].Rows[i][""].ToString());
                    parametros.PERCICMSS = float.Parse(dtset.Tables[0].Rows[i][""].ToString());
                    parametros.VALEXCEDENTE = float.Parse(dtset.Tables[0].Rows[i][""].ToString());
                    parametros.TPMOV = int.Parse(dtset.Tables[0].Rows[i][""].ToString());
                    parametros.REC_CODIGO = dtset.Tables[0].Rows[i][""].ToString();
                    parametros.REC_DESCRICAO = dtset.Tables[0].Rows[i][""].ToString();
                    parametros.MAT_Dispon = int.Parse(dtset.Tables[0].Rows[i][""].ToString());
                    parametros.MAT_PrcItem = double.Parse(dtset.Tables[0].Rows[i][""].ToString());
                    parametros.MAT_QtdItAtu = int.Parse(dtset.Tables[0].Rows[i][""].ToString());

                    _basDoc_ItmExtendida.Add(parametros);
                }
            }
            catch (Exception ex)
            {
                // Any read or parse failure in a row stops the loop and is rethrown, so no partial
                // list is returned.
                throw ex;
            }

            return _basDoc_ItmExtendida;
        }
    }
}
