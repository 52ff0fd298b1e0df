/*
 * An integer error value with an alias list created at construction, so Aliases is never null.
 */
namespace Basler.AppColdFireGenI
{
	public class ErrorCode : BaseObject
	{
		private ErrorCodeAliasCollection col;
		private int val;

		public ErrorCode()
		{
			col = new ErrorCodeAliasCollection ();
		}

		public ErrorCodeAliasCollection Aliases
		{
			get { return col;}
		}

		public int ErrorValue
		{
			get { return val;}
			set { val = value;}
		}
	}
}
