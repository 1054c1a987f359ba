/*
 * Checks that each of CategoriaBLL's three reads returns a row that the test inserted itself.
 * xUnit creates a new instance for every test, so the constructor inserts one row with a unique
 * name and keeps its generated id, and Dispose deletes by that name. Executar sends all SQL
 * through AcessoGenericoDB and always binds its name argument to @nome.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using System.Linq;
using BLL;
using DALGeneric;
using Xunit;

// Each test puts its own category into Categorias on the "SQLServer" connection and removes it after.
public class CategoriaBLLTestes : IDisposable
{
	/// <summary>
	/// The GUID in "N" format gives 32 hex digits without hyphens, so the name matches only this
	/// instance's row.
	/// </summary>
	readonly string nome = "Teste " + Guid.NewGuid().ToString("N");
	readonly int id;

	static object Executar(string sql, string nome, AcessoGenericoDB.TipoDeComando tipo = AcessoGenericoDB.TipoDeComando.ExecuteNonQuery)
	{
		var parametros = new List<DbParameter> { AcessoGenericoDB.CriarParametro("@nome", DbType.String, nome) };
		return AcessoGenericoDB.ExecutarComando("SQLServer", sql, CommandType.Text, parametros, tipo);
	}

	public CategoriaBLLTestes()
	{
		var tabela = (DataTable)Executar("INSERT INTO Categorias (nome, evento) VALUES (@nome, CONCAT(@nome, ' evento')); SELECT LAST_INSERT_ID()", nome, AcessoGenericoDB.TipoDeComando.Datatable);
		id = Convert.ToInt32(tabela.Rows[0][0]);
	}

	public void Dispose()
	{
		Executar("DELETE FROM Categorias WHERE nome = @nome", nome);
	}

	[Fact]
	public void getTodasCategoriasDSTrazAProcedure()
	{
		var linhas = CategoriaBLL.getTodasCategoriasDS().Tables[0].Rows.Cast<DataRow>();
		Assert.Contains(linhas, linha => Convert.ToInt32(linha["id"]) == id && (string)linha["nome"] == nome);
	}

	[Fact]
	public void getTodasCategoriasDTTrazOsNomes()
	{
		Assert.Contains(nome, CategoriaBLL.getTodasCategoriasDT());
	}

	[Fact]
	public void getCategoriasLeIdENome()
	{
		var categoria = new CategoriaBLL().getCategorias(null).Single(c => c.CategoriaId == id);
		Assert.Equal(nome, categoria.Nome);
	}

	[Fact]
	public void getCategoriasComTabelaVaziaLancaExcecao()
	{
		// Copies every row aside and empties the table; the finally block puts them back and drops
		// the copy even when the assertion fails.
		Executar("CREATE TABLE Categorias_guardadas AS SELECT * FROM Categorias; DELETE FROM Categorias", null);
		try
		{
			Assert.Throws<Exception>(() => new CategoriaBLL().getCategorias(null));
		}
		finally
		{
			Executar("INSERT INTO Categorias SELECT * FROM Categorias_guardadas; DROP TABLE Categorias_guardadas", null);
		}
	}
}
