/*
 * A named mapping that owns its components, created at construction and kept sorted by component
 * value.
 */
namespace Basler.AppColdFireGenI
{
	public class ListMapping : BaseObject
	{
		private ListMappingComponentCollection components;

		public ListMapping()
		{
			components = new ListMappingComponentCollection ();
		}

		public ListMappingComponentCollection Components
		{
			get { return components;}
		}
	}
}
