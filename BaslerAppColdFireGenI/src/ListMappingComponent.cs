/*
 * One list entry: an integer value and an abbreviation that starts empty. CompareTo orders entries
 * by value; o must be a ListMappingComponent.
 */
using System;
namespace Basler.AppColdFireGenI
{
	public class ListMappingComponent : BaseObject, IComparable
	{
		private int val;
		private string abbr;

		public ListMappingComponent()
		{
			abbr = String.Empty;
		}

		public int Value
		{
			get {return val;}
			set	{val = value;}
		}

		public string Abbreviation
		{
			get {return abbr;}
			set {abbr = value;}
		}

		public int CompareTo(object o)
		{
			ListMappingComponent oc;

			oc = (ListMappingComponent)o;
			return val.CompareTo(oc.val);
		}		

	}
}
