/*
 * Keeps error codes in insertion order and allows duplicate values.
 */
using System.Collections;

namespace Basler.AppColdFireGenI
{
	public class ErrorCodeCollection : IEnumerable
	{
		private ArrayList col;

		public ErrorCodeCollection()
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

		public void Add(ErrorCode ec)
		{
			col.Add(ec);
		}

		/// <summary>
		/// Looks up by ErrorValue, not by position, using a linear scan that returns the first
		/// match or null.
		/// </summary>
		public ErrorCode this[int val]
		{
			get 
			{
				ErrorCode ecRet = null;

				foreach(ErrorCode ec in this)
				{
					if(ec.ErrorValue == val)
					{
						ecRet = ec;
						break;
					}
				}

				return ecRet;
			}
		}
	}
}
