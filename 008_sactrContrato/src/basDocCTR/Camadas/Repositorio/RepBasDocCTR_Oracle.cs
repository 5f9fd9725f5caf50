/*
 * Oracle repository that reuses all of RepBasDocCTR_SqlServer's SQL. It only passes
 * Dados.enmTipoBanco.Oracle to the protected base constructors, and that value makes
 * ConsultaTodos(limite) filter with ROWNUM.
 */
using BancoDados;
using basDocCTR.Basica;

namespace basDocCTR.Camadas.Repositorio
{
	public class RepBasDocCTR_Oracle : RepBasDocCTR_SqlServer 
	{
		#region Construtor
		
		public RepBasDocCTR_Oracle(
			string Servidor, 
			string Banco, 
			string UsuarioBanco, 
			string SenhaBanco, 
			int IdConexao
		)
			: base(
			Servidor, 
			Banco, 
			UsuarioBanco, 
			SenhaBanco, 
			IdConexao,
			Dados.enmTipoBanco.Oracle
		)
		{

		}
		
		public RepBasDocCTR_Oracle(
			string Servidor, 
			string Banco, 
			string UsuarioBanco, 
			string SenhaBanco
		)
			: base(
			Servidor, 
			Banco, 
			UsuarioBanco, 
			SenhaBanco, 
			Dados.enmTipoBanco.Oracle
		)
		{

		}
		#endregion
		
	}
}
