/*
 * Calls the three reads in order and writes one indented line per result: the id and nome columns
 * of the DataSet's first table, each returned name, then each Categoria's CategoriaId and Nome.
 */
using System;
using System.Data;
using BLL;

// Example: prints what each of CategoriaBLL's three calls returns.
class Program
{
	static void Main()
	{
		Console.WriteLine("getTodasCategoriasDS:");
		foreach (DataRow linha in CategoriaBLL.getTodasCategoriasDS().Tables[0].Rows)
			Console.WriteLine("  " + linha["id"] + " " + linha["nome"]);
		Console.WriteLine("getTodasCategoriasDT:");
		foreach (string nome in CategoriaBLL.getTodasCategoriasDT())
			Console.WriteLine("  " + nome);
		Console.WriteLine("getCategorias:");
		foreach (Categoria categoria in new CategoriaBLL().getCategorias(null))
			Console.WriteLine("  " + categoria.CategoriaId + " " + categoria.Nome);
	}
}
