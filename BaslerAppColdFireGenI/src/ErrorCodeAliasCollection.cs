/*
 * Keeps aliases in insertion order and allows duplicates; the public GetEnumerator lets foreach
 * walk it even though the class does not declare IEnumerable.
 */
using System.Collections;

namespace Basler.AppColdFireGenI
{
	public class ErrorCodeAliasCollection
	{
		private ArrayList col;

		public ErrorCodeAliasCollection()
		{
			col = new ArrayList ();
		}

		public int Count
		{
			get {return col.Count;}
		}

		public IEnumerator GetEnumerator()
		{
			return col.GetEnumerator();
		}

		public void Add(ErrorCodeAlias ecalias)
		{
			col.Add(ecalias);
		}		
	}
}
