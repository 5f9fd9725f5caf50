/*
 * MySQL repository that reuses all of RepBasDocCTR_SqlServer's SQL. It only passes
 * Dados.enmTipoBanco.MySql to the protected base constructors, and that value makes
 * ConsultaTodos(limite) append LIMIT.
 */
using BancoDados;
using basDocCTR.Basica;

namespace basDocCTR.Camadas.Repositorio
{
	public class RepBasDocCTR_MySql : RepBasDocCTR_SqlServer 
	{
		#region Construtor

		public RepBasDocCTR_MySql(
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
			Dados.enmTipoBanco.MySql
		)
		{

		}
		
		public RepBasDocCTR_MySql(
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
			Dados.enmTipoBanco.MySql
		)
		{

		}
		#endregion
		
	}
}
