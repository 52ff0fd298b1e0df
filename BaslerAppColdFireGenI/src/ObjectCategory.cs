/*
 * A named category that owns an object container collection created at construction.
 */
namespace Basler.AppColdFireGenI
{
	public class ObjectCategory : BaseObject
	{
		private ObjectContainerCollection col;

		public ObjectCategory()
		{
			col = new ObjectContainerCollection ();
		}

		public ObjectContainerCollection Objects
		{
			get { return col; }
		}
	}
}
