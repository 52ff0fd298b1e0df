/*
 * Adds nothing to BaseObject; it gives elements a distinct named type.
 */
namespace Basler.AppColdFireGenI
{
	public class ElementType: BaseObject
	{
		public ElementType()
		{
		}
	}
}
