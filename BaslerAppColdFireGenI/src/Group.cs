/*
 * Plain data for a group: beyond its BaseObject members it holds an integer value, an abbreviation
 * and a setting-group value.
 */
namespace Basler.AppColdFireGenI
{
	public class Group : BaseObject
	{
		private int val;
		private string abbrev;
		private int sgVal;

		public Group()
		{
		}

		public int Value
		{
			get {return val;}
			set {val = value;}
		}

		public string Abbreviation
		{
			get { return abbrev;}
			set { abbrev = value;}
		}

		public int SettingGroupValue
		{
			get { return sgVal;}
			set { sgVal = value;}
		}
	}
}
