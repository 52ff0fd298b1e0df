/*
 * Holds a product's name, version, build date and firmware part number as plain strings, with no
 * parsing or checks. The constructor assigns no field, so any property that was never set returns
 * null.
 */
using System;
using System.Xml.Schema;
namespace Basler.AppColdFireGenI
{
	/// <summary>
	/// Summary description for BuildInfo.
	/// </summary>
	public class BuildInfo
	{
		private string version;
		private string name;
		private string buildDate;
		private string firmwarePartNumber;

		public BuildInfo()
		{
		}
		public string ProductName
		{
			set{name = value;}
			get{return name;}
		}
		public string Version
		{
			set{version = value;}
			get{return version;}
		}
		public string BuildDate
		{
			set{buildDate = value;}
			get {return buildDate;}
		}
		public string FirmwarePartNumber
		{
			set{firmwarePartNumber = value;}
			get {return firmwarePartNumber;}
		}
	}
}
