/*
 * Holds one category as an integer id and a name, which CategoriaBLL fills from each row's "id"
 * and "nome" columns.
 */
using Microsoft.VisualBasic;
using DALGeneric;

namespace BLL
{
	public class Categoria
	{
		// Métodos Constructor

		public Categoria()
		{
		}
		private int _CategoriaId;
		public int CategoriaId
		{
			get
			{
				return _CategoriaId;
			}
			set
			{
				_CategoriaId = value;
			}
		}
		private string _Nome;
		public string Nome
		{
			get
			{
				return _Nome;
			}
			set
			{
				_Nome = value;
			}
		}
	}
}
