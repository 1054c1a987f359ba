/*
 * Reads categories from the "SQLServer" connection through
 * DALGeneric.AcessoGenericoDB.ExecutarComando, and each method asks for a different result kind
 * and casts the returned object to match it. getTodasCategoriasDS runs the "ListaCategorias"
 * stored procedure and returns the whole DataSet. getTodasCategoriasDT keeps only each row's name.
 * getCategorias turns each row into a Categoria. The calls share no state.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Data;
using System.Collections.Generic;
using System.Linq;

namespace BLL
{
	public class CategoriaBLL
	{
		// Métodos Construtores
		public CategoriaBLL()
		{
		}

		// Métodos 
		// Métodos DataSet
		public static DataSet getTodasCategoriasDS()
		{
			string nomeStoredProcedure;
			DataSet resultadoDS;
			// Definir o procedure que deverá ser utilizado para acessar os dados na base de dados
			nomeStoredProcedure = "ListaCategorias";
			// The cast must match the requested TipoDeComando, and passing null gives the
			// procedure no parameters.
			resultadoDS = (DataSet)DALGeneric.AcessoGenericoDB.ExecutarComando("SQLServer", nomeStoredProcedure, CommandType.StoredProcedure, null, DALGeneric.AcessoGenericoDB.TipoDeComando.ExecuteDataSet);
			return resultadoDS;
		}
		// Métodos DataTable
		public static List<string> getTodasCategoriasDT()
		{
			string consultaSQL = "Select * from Categorias";
			DataTable lista = (DataTable)DALGeneric.AcessoGenericoDB.ExecutarComando("SQLServer", consultaSQL, CommandType.Text, null, DALGeneric.AcessoGenericoDB.TipoDeComando.Datatable);
			var listaCat = new List<string>();
			foreach (DataRow row in lista.Rows)
			{
				listaCat.Add(row["nome"].ToString());
			}
			return listaCat;
		}
		// Métodos DataReader
		public List<Categoria> getCategorias(string consultaSQL)
		{
			var lista = new List<Categoria>();
			Categoria myCategoria;
			try
			{
				string selectCommandText = "Select * from Categorias";
				DataTable oDataTable = (DataTable)DALGeneric.AcessoGenericoDB.ExecutarComando("SQLServer", selectCommandText, CommandType.Text, null, DALGeneric.AcessoGenericoDB.TipoDeComando.Datatable);
				// An empty table raises an exception with an empty message instead of returning an
				// empty list.
				if (oDataTable.Rows.Count == 0)
					throw new Exception("");
				foreach (DataRow row in oDataTable.Rows)
				{
					myCategoria = new Categoria();
					myCategoria.CategoriaId = Conversions.ToInteger(row["id"]);
					myCategoria.Nome = Conversions.ToString(row["nome"]);
					lista.Add(myCategoria);
				}
				return lista;
			}
			catch (Exception e)
			{
				throw e;
			}
		}
	}
}
