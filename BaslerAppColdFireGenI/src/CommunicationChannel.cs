/*
 * Defines named communication channels and a collection that indexes them by Name in a Hashtable,
 * so the order of enumeration is not defined.
 */
namespace Basler.AppColdFireGenI
{
	public class CommunicationChannel : BaseObject
	{
		public CommunicationChannel()
		{
		}
	}

	public class CommunicationChannelCollection : System.Collections.IEnumerable
	{
		System.Collections.Hashtable col;

		public CommunicationChannelCollection()
		{
			col = new System.Collections.Hashtable();
		}
		public int Count{get{return col.Count;}}
		public void Add(CommunicationChannel cch)
		{
			// Name is read once here as the key, and a duplicate name throws ArgumentException.
			col.Add(cch.Name, cch);
		}
		public System.Collections.IEnumerator GetEnumerator() 
		{
			return col.Values.GetEnumerator();
		}
	}

	
}
