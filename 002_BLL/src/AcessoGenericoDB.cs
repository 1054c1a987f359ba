using System.Collections.Generic;
using System.Configuration;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;

namespace DALGeneric
{
	/// <summary>
	/// Generic data access: the connection name selects a connection string and its providerName
	/// in the program's App.config, and that provider's DbProviderFactory does the work.
	/// </summary>
	public static class AcessoGenericoDB
	{
		public enum TipoDeComando
		{
			ExecuteNonQuery,
			ExecuteDataSet,
			Datatable
		}

		// Runs the command on a connection that is closed again before returning: the rows
		// affected for ExecuteNonQuery, every result set for ExecuteDataSet, the first for Datatable.
		public static object ExecutarComando(string nomeConexao, string comando, CommandType tipo, List<DbParameter> parametros, TipoDeComando tipoDeComando)
		{
			ConnectionStringSettings conexaoConfig = ConfigurationManager.ConnectionStrings[nomeConexao];
			DbProviderFactory fabrica = DbProviderFactories.GetFactory(conexaoConfig.ProviderName);
			using (DbConnection conexao = fabrica.CreateConnection())
			using (DbCommand cmd = conexao.CreateCommand())
			{
				conexao.ConnectionString = conexaoConfig.ConnectionString;
				cmd.CommandText = comando;
				cmd.CommandType = tipo;
				if (parametros != null)
				{
					foreach (DbParameter parametro in parametros)
					{
						DbParameter novo = cmd.CreateParameter();
						novo.ParameterName = parametro.ParameterName;
						novo.DbType = parametro.DbType;
						novo.Value = parametro.Value;
						cmd.Parameters.Add(novo);
					}
				}
				if (tipoDeComando == TipoDeComando.ExecuteNonQuery)
				{
					conexao.Open();
					return cmd.ExecuteNonQuery();
				}
				DbDataAdapter adaptador = fabrica.CreateDataAdapter();
				adaptador.SelectCommand = cmd;
				DataSet dados = new DataSet();
				adaptador.Fill(dados);
				if (tipoDeComando == TipoDeComando.Datatable)
					return dados.Tables[0];
				return dados;
			}
		}

		// The parameter only carries name, type and value: ExecutarComando copies them into a
		// parameter of the provider that the connection uses.
		public static DbParameter CriarParametro(string nome, DbType tipo, object valor)
		{
			return new SqlParameter { ParameterName = nome, DbType = tipo, Value = valor };
		}
	}
}
