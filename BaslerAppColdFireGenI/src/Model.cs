/*
 * A model with an integer identifier and a DNP point set created at construction; CompareTo orders
 * models by Identifier, though ModelCollection keys them by Name.
 */
using System;

namespace Basler.AppColdFireGenI
{
	public class Model : BaseObject, IComparable
	{
		private int       ident;
		private DNPPoints dnpPoints;

		public Model()
		{
			dnpPoints = new DNPPoints ();
		}

		public int Identifier
		{
			get {return ident;}
			set {ident = value;}
		}

		public int CompareTo(object o)
		{
			Model m;

			m = (Model)o;

			return ident.CompareTo(m.ident);
		}

		public DNPPoints DNPEnviron
		{
			get { return dnpPoints; }
		}
	}
}
