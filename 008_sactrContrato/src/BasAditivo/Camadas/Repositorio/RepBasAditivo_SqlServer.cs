/*
 * Reads and writes ADATBCTR_ADITIVO rows through a Dados connection, building SQL text from the
 * table and column names that Dados derives from basAditivo's attributes. The same class serves
 * SQL Server, MySQL and Oracle: the subclasses only pass their type, and methods branch on
 * objDados.TipoBanco where the dialects differ. Queries turn the no-rows error into an empty list,
 * and any other database error becomes an Exception with the text "code - message", which
 * NegBasAditivo.Persistir reads. Writes execute and commit in one step. Comando and Retorno hold
 * only the latest call's SQL and result.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using BasAditivo.Camadas.Repositorio;
using BancoDados;
using BasAditivo.Basica;

namespace BasAditivo.Camadas.Repositorio
{
    public class RepBasAditivo_SqlServer : IRepBasAditivo
    {
        /// <summary>
        /// Connection opened by the constructor and closed by Dispose.
        /// </summary>
        protected Dados objDados;
        protected string Comando;
        protected List<basAditivo> Retorno;
        #region Construtores
        /// <summary>
        /// The protected constructors take the database type and serve the MySQL and Oracle
        /// subclasses; the public ones fix the type to SqlServer.
        /// </summary>
        protected RepBasAditivo_SqlServer(string Servidor, string Banco, string UsuarioBanco, string SenhaBanco, int IdConexao, Dados.enmTipoBanco tipobanco)
        {
            objDados = new Dados(Servidor, Banco, UsuarioBanco, SenhaBanco, tipobanco, IdConexao);
        }

        protected RepBasAditivo_SqlServer(string Servidor, string Banco, string UsuarioBanco, string SenhaBanco, Dados.enmTipoBanco tipobanco)
        {
            objDados = new Dados(Servidor, Banco, UsuarioBanco, SenhaBanco, tipobanco);
        }

        public RepBasAditivo_SqlServer(string Servidor, string Banco, string UsuarioBanco, string SenhaBanco, int IdConexao)
        {
            objDados = new Dados(Servidor, Banco, UsuarioBanco, SenhaBanco, Dados.enmTipoBanco.SqlServer, IdConexao);
        }

        public RepBasAditivo_SqlServer(string Servidor, string Banco, string UsuarioBanco, string SenhaBanco)
        {
            objDados = new Dados(Servidor, Banco, UsuarioBanco, SenhaBanco, Dados.enmTipoBanco.SqlServer);
        }
        #endregion

        /// <summary>
        /// Doubles single quotes so text stays inside its quoted literal: it's becomes it''s. Null
        /// stays null.
        /// </summary>
        private static string fnEscapar(string valor)
        {
            return valor == null ? null : valor.Replace("'", "''");
        }

        /// <summary>
        /// On MySQL, backslashes are also doubled, because MySQL by default reads a backslash in a
        /// string literal as an escape: a\b becomes a\\b. Null passes through, and the caller's "'"
        /// + null + "'" then writes the empty literal ''.
        /// </summary>
        private string fnLiteral(string valor)
        {
            string escapado = fnEscapar(valor);
            if (escapado != null && objDados.TipoBanco == Dados.enmTipoBanco.MySql)
            {
                escapado = escapado.Replace("\\", "\\\\");
            }
            return escapado;
        }

        /// <summary>
        /// Errors while closing are swallowed, so Dispose does not throw.
        /// </summary>
        public void Dispose()
		{
			try
			{
				objDados.sbFechaBanco();
			}
			catch(Exception)
			{
			}
		}

		/// <summary>
		/// The no-rows code becomes an empty list, so callers can test Count instead of catching an
		/// exception.
		/// </summary>
		public List<basAditivo> ConsultaTodos()
		{
            try
            {
                Comando =
                @"Select
                                 " + Dados.GetColumns<basAditivo>() + @"
                From
                                 " + Dados.GetTableName<basAditivo>() + @"
                ";
                Retorno = objDados.fnExecutaComando<basAditivo>(Comando);
            }
            catch (ExcecaoBancoDados eBD)
            {
                if (eBD.Codigo == ExcecaoBancoDados.enmCodigoExecao.ConsultaSemRetorno)
                {
                    Retorno = new List<basAditivo>();
                }
                else
                {
                    throw new Exception(((int)eBD.Codigo) + " - " + eBD.Mensagem);
                }
            }
            catch (Exception e)
            {
                throw e;
            }
            return Retorno;
		}

		/// <summary>
		/// Writes the row cap in each dialect's form. A limite of 10 gives "Select top 10" on SQL
		/// Server, a trailing "Limit 10" on MySQL, and "Where ROWNUM &lt;= 10" for Oracle or any
		/// other type. Format index 0 is the limit, 1 the columns and 2 the table, which lets the
		/// MySQL and Oracle templates place {0} last.
		/// </summary>
		public List<basAditivo> ConsultaTodos(int limite)
		{
            try {
                if (objDados.TipoBanco == Dados.enmTipoBanco.SqlServer)
                {
                Comando = String.Format(
                @"Select top {0}
                                 {1}
                From
                                 {2}
                ", limite, Dados.GetColumns<basAditivo>(), Dados.GetTableName<basAditivo>());
                }
                else if (objDados.TipoBanco == Dados.enmTipoBanco.MySql)
                {
                    Comando = String.Format(
                    @"Select
                                 {1}
                From
                                 {2}
                Limit {0}
                ", limite, Dados.GetColumns<basAditivo>(), Dados.GetTableName<basAditivo>());
                }
                else
                {
                    Comando = String.Format(
                    @"Select
                                 {1}
                From
                                 {2}
                Where ROWNUM <= {0}
                ", limite, Dados.GetColumns<basAditivo>(), Dados.GetTableName<basAditivo>());
                }
                Retorno = objDados.fnExecutaComando<basAditivo>(Comando);
            }
            catch (ExcecaoBancoDados eBD)
            {
                if (eBD.Codigo == ExcecaoBancoDados.enmCodigoExecao.ConsultaSemRetorno)
                {
                    Retorno = new List<basAditivo>();
                }
                else
                {
                    throw new Exception(((int)eBD.Codigo) + " - " + eBD.Mensagem);
                }
            }
            catch (Exception e)
            {
                throw e;
            }
            return Retorno;
		}

		public List<basAditivo> Consulta01(int iDCONTRATO, int iDADITIVO)
		{
            try
            {
                // Values are passed as named parameters rather than written into the SQL text; the
                // keys match the @ placeholders below.
                var paramCondicoes = new Dictionary<string, object>();
                
				paramCondicoes.Add("IDCONTRATO", iDCONTRATO);
				paramCondicoes.Add("IDADITIVO", iDADITIVO);
                

                Comando =
                @"Select
                                 " + Dados.GetColumns<basAditivo>() + @"
                From
                                 " + Dados.GetTableName<basAditivo>() + @"
                Where
                           IDCONTRATO = @IDCONTRATO
                           and IDADITIVO = @IDADITIVO                    
                ";
                Retorno = objDados.fnExecutaComando<basAditivo>(Comando, paramCondicoes);
            }
            catch (ExcecaoBancoDados eBD)
            {
                if (eBD.Codigo == ExcecaoBancoDados.enmCodigoExecao.ConsultaSemRetorno)
                {
                    Retorno = new List<basAditivo>();
                }
                else
                {
                    throw new Exception(((int)eBD.Codigo) + " - " + eBD.Mensagem);
                }
            }
            catch (Exception e)
            {
                throw e;
            }
            return Retorno;
		}

        public List<basAditivo> Consulta02(int GRPEmpresa, int Empresa, int IDCONTRATO)
        {
            try
            {
                
                Comando =
                @"Select
                                 " + Dados.GetColumns<basAditivo>() + @"
                From
                                " + Dados.GetTableName<basAditivo>() + @"              
                ";
                // The keys are ints and render as plain digits, so they need no quoting. Each
                // piece starts with a space to keep tokens apart: GRPEmpresa 1, Empresa 2 and
                // IDCONTRATO 35 give "WHERE GRPEMPRESA = 1 AND EMPRESA = 2 AND IDCONTRATO = 35".
                Comando = Comando + " WHERE GRPEMPRESA = " + GRPEmpresa.ToString();
                Comando = Comando + " AND EMPRESA = " + Empresa.ToString();
                Comando = Comando + " AND IDCONTRATO = " + IDCONTRATO.ToString();

                Retorno = objDados.fnExecutaComando<basAditivo>(Comando);
            }
            catch (ExcecaoBancoDados eBD)
            {
                if (eBD.Codigo == ExcecaoBancoDados.enmCodigoExecao.ConsultaSemRetorno)
                {
                    Retorno = new List<basAditivo>();
                }
                else
                {
                    throw new Exception(((int)eBD.Codigo) + " - " + eBD.Mensagem);
                }
            }
            catch (Exception e)
            {
                throw e;
            }
            return Retorno;
        }


        /// <summary>
        /// Updates by IDCONTRATO and IDADITIVO only; GRPEMPRESA, EMPRESA, DTINC and HRINC are left
        /// untouched.
        /// </summary>
        public void Alterar(basAditivo entrada)
		{
            try
            {
                // Every text column goes through fnLiteral, so quotes in OBJETO and the other
                // strings do not end their literal. The key appears in both SET and WHERE, so it
                // is rewritten with its own value.
                Comando = "UPDATE ADATBCTR_ADITIVO SET ";
                Comando = Comando + " IDCONTRATO = " + entrada.IDCONTRATO.ToString() + ", ";
                Comando = Comando + " IDADITIVO = " + entrada.IDADITIVO.ToString() + ", ";
                // The invariant culture keeps the decimal point a dot: 1500.75 is written as
                // "1500.75" and not "1500,75", which SQL would read as two list items.
                Comando = Comando + " VALORFAT = " + entrada.VALORFAT.ToString(CultureInfo.InvariantCulture) + ", ";
                Comando = Comando + " VALORADITIVO = " + entrada.VALORADITIVO.ToString(CultureInfo.InvariantCulture) + ", ";
                Comando = Comando + " STATUS = '" + fnLiteral(entrada.STATUS) + "', ";
                Comando = Comando + " DTINICIO = '" + fnLiteral(entrada.DTINICIO) + "', ";
                Comando = Comando + " DTPUBLICA = '" + fnLiteral(entrada.DTPUBLICA) + "', ";
                Comando = Comando + " DTASSINA = '" + fnLiteral(entrada.DTASSINA) + "', ";
                Comando = Comando + " DTVENC = '" + fnLiteral(entrada.DTVENC) + "', ";
                Comando = Comando + " DTCANC = '" + fnLiteral(entrada.DTCANC) + "', ";
                Comando = Comando + " OBJETO = '" + fnLiteral(entrada.OBJETO) + "', ";
                Comando = Comando + " DTATU = '" + fnLiteral(entrada.DTATU) + "', ";
                Comando = Comando + " HRATU = '" + fnLiteral(entrada.HRATU) + "', ";
                Comando = Comando + " USUARIO = '" + fnLiteral(entrada.USUARIO) + "' ";
                Comando = Comando + " WHERE " ;
                Comando = Comando + " IDCONTRATO = " + entrada.IDCONTRATO.ToString();
                Comando = Comando + " AND IDADITIVO = " + entrada.IDADITIVO.ToString();
                // The commit follows straight after the statement, so if execution throws, the
                // commit is not reached. Database errors are reworded as "code - message" for
                // Persistir.
                objDados.sbExecutaComando(Comando);
                objDados.sbFazCommit();

            }
            catch (ExcecaoBancoDados eBD)
            {
                throw new Exception(((int)eBD.Codigo) + " - " + eBD.Mensagem);
            }
            catch (Exception e)
            {
                throw e;
            }
		}

        public void Inserir(basAditivo entrada)
		{
            try
            {
                // SQL pairs the column list with VALUES by position. The 18 values below are
                // listed in basAditivo's property order and must follow the order that
                // GetColumnsForInsert yields; moving one without the other would write values into
                // the wrong columns.
                Comando = "Insert into " + Dados.GetTableName<basAditivo>() + @" (
                    " + Dados.GetColumnsForInsert<basAditivo>() + @"              
                ) Values (";
                Comando = Comando + " " + entrada.GRPEMPRESA.ToString() + ", ";
                Comando = Comando + " " + entrada.EMPRESA.ToString() + ", ";
                Comando = Comando + " " + entrada.IDCONTRATO.ToString() + ", ";
                Comando = Comando + " " + entrada.IDADITIVO.ToString() + ", ";
                Comando = Comando + " " + entrada.VALORADITIVO.ToString(CultureInfo.InvariantCulture) + ", ";
                Comando = Comando + " " + entrada.VALORFAT.ToString(CultureInfo.InvariantCulture) + ", ";
                Comando = Comando + " '" + fnLiteral(entrada.DTINICIO) + "', ";
                Comando = Comando + " '" + fnLiteral(entrada.DTPUBLICA) + "', ";
                Comando = Comando + " '" + fnLiteral(entrada.DTASSINA) + "', ";
                Comando = Comando + " '" + fnLiteral(entrada.DTVENC) + "', ";
                Comando = Comando + " '" + fnLiteral(entrada.DTCANC) + "', ";
                Comando = Comando + " '" + fnLiteral(entrada.OBJETO) + "', ";
                Comando = Comando + " '" + fnLiteral(entrada.STATUS) + "', ";
                Comando = Comando + " '" + fnLiteral(entrada.DTINC) + "', ";
                Comando = Comando + " '" + fnLiteral(entrada.HRINC) + "', ";
                Comando = Comando + " '" + fnLiteral(entrada.DTATU) + "', ";
                Comando = Comando + " '" + fnLiteral(entrada.HRATU) + "', ";
                Comando = Comando + " '" + fnLiteral(entrada.USUARIO) + "') ";

                // Same execute-then-commit step and error wording as Alterar.
                objDados.sbExecutaComando(Comando);
                objDados.sbFazCommit();
            }
            catch (ExcecaoBancoDados eBD)
            {
                throw new Exception(((int)eBD.Codigo) + " - " + eBD.Mensagem);
            }
            catch (Exception e)
            {
                throw e;
            }
        }
	}
}
