/*
 * Stores a named conversion factor as two fractions, A and B, each with a float numerator and
 * denominator. A collection finds the factors by Name.
 */
namespace Basler.AppColdFireGenI
{
	/// <summary>
	/// Summary description for ConversionFactor.
	/// </summary>
	public class ConversionFactor : BaseObject
	{
		private float a_numer;
		private float a_denom;

		private float b_numer;
		private float b_denom;
		public ConversionFactor()
		{
			// Both denominators start at 1 and both numerators at 0, so a new factor holds A = 0/1
			// and B = 0/1 instead of a zero denominator.
			b_denom = 1;
			a_denom = 1;
		}
		public float A_Numerator
		{
			get{return a_numer;}
			set{a_numer = value;}
		}
		
		public float A_Denominator
		{
			get{return a_denom;}
			set{a_denom = value;}
		}
		
		public float B_Numerator
		{
			get{return b_numer;}
			set{b_numer = value;}
		}
		
		public float B_Denominator
		{
			get{return b_denom;}
			set{b_denom = value;}
		}
	}

	public class ConversionFactorCollection : System.Collections.IEnumerable
	{
		System.Collections.Hashtable col = new System.Collections.Hashtable();
		public ConversionFactorCollection()
		{
			col = new System.Collections.Hashtable();
		}
		public int Count{get{return col.Count;}}

		#region IEnumerable Members

		public System.Collections.IEnumerator GetEnumerator()
		{
			return col.Values.GetEnumerator();
		}

		#endregion

		public void Add(ConversionFactor cf)
		{
			// The key is Name as it stands at this call. A second factor with the same name throws
			// ArgumentException, and the indexer returns null for a name never added.
			col.Add(cf.Name, cf);
		}
		
		public ConversionFactor this[string name]
		{
			get{return (ConversionFactor) col[name];}
		}

	}
}
