/*
 * Declares an empty contact type with only a parameterless constructor.
 */
using Microsoft.VisualBasic;

namespace BLL
{
	public class Contato
	{
		// Métodos Construtores
		public Contato()
		{
		}
	}
}
