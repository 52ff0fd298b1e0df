/*
 * Holds one attribute's settings: an optional list mapping, unit and display range, its config
 * options, and default, maximum, minimum, increment and disable values kept as strings. The value
 * strings start as String.Empty to mean unset, and each matching Has property tests for that.
 * HasListMapping and HasDisplayRange test for null instead.
 */
using System;

namespace Basler.AppColdFireGenI
{
	public class ElementAttribute : BaseObject
	{
		private ListMapping listMap;
		private ConfigOptionCollection configOpts;
		private Unit unit;
		private DisplayRange dispRange;
		/// <summary>
		/// Assigning null makes the matching Has property true, since null differs from
		/// String.Empty.
		/// </summary>
		private string defaultValue = String.Empty;
		private string maximumValue = String.Empty;
		private string minimumValue = String.Empty;
		private string incrementValue = String.Empty;
		private string disableValue = String.Empty;

		public ElementAttribute()
		{
			// Only the config options are created here; listMap, unit and dispRange stay null
			// until set.
			configOpts = new ConfigOptionCollection();
		}

		public ConfigOptionCollection ConfigOptions
		{
			get {return configOpts;}
		}

		public bool HasListMapping
		{
			get {return !(listMap == null);}
		}

		public ListMapping ListMapping
		{
			get { return listMap;}
			set { listMap = value;}
		}

		public Unit Unit
		{
			get { return unit;}
			set { unit = value;}
		}

		/// <summary>
		/// This is a method, unlike the other Has members, so it is called with parentheses.
		/// </summary>
		public bool HasDisplayRange()
		{
			return !(dispRange == null);
		}

		public DisplayRange DisplayRange
		{
			get { return dispRange; }
			set { dispRange = value; }
		}

		public bool HasDefaultValue
		{
			get { return defaultValue != String.Empty;}
		}
		
		public string DefaultValue
		{
			get { return defaultValue;}
			set { defaultValue = value;}
		}

		public bool HasMaximumValue
		{
			get { return maximumValue != String.Empty;}
		}
		
		public string MaximumValue
		{
			get { return maximumValue;}
			set { maximumValue = value;}
		}

		public bool HasMinimumValue
		{
			get { return minimumValue != String.Empty;}
		}
		
		public string MinimumValue
		{
			get { return minimumValue;}
			set { minimumValue = value;}
		}

		public bool HasIncrementValue
		{
			get { return incrementValue != String.Empty;}
		}
		
		public string IncrementValue
		{
			get { return incrementValue;}
			set { incrementValue = value;}
		}

		public bool HasDisableValue
		{
			get { return disableValue != String.Empty;}
		}

		public string DisableValue
		{
			get { return disableValue;}
			set { disableValue = value;}
		}
	}
}
