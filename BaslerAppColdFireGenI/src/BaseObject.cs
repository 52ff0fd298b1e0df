/*
 * Base for named model objects. Name and Description start as empty strings, so they are never
 * null unless a caller assigns null.
 */
namespace Basler.AppColdFireGenI
{
	/// <summary>
	/// Summary description for BaseObject.
	/// </summary>
	public class BaseObject
	{
		private string name;
		private string description;
		public BaseObject()
		{
			name = string.Empty;
			description = string.Empty;
		}
		public string Name
		{
			get { return name;}
			set { name = value; }
		}
		public string Description
		{
			get { return description;}
			set { description = value; }
		}
	}
}
