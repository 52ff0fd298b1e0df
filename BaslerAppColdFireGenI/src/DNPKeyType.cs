namespace Basler.AppColdFireGenI
{
	/// <summary>
	/// Summary description for DNPKeyType.
	/// </summary>
	public class DNPKeyType : BaseObject
	{
		/// <summary>
		/// Carries only the name and description it inherits.
		/// </summary>
		public DNPKeyType()
		{
		}
	}
}
