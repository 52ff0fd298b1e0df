/*
 * Describes one element: a long key that orders it, read and write access levels, its attribute
 * set, group, owning object, models, Modbus attributes and an optional property name. CompareTo
 * and ElementCollection both order elements by Key.
 */
using System;

namespace Basler.AppColdFireGenI
{
	public class Element  : BaseObject, IComparable
	{
		private long                      key;
		private AccessLevel               writeAccess;
		private AccessLevel               readAccess;
		private ElementAttributeCollection attrs;
		private Group                     group;
		private ModelCollection           models;
		private ElementType               elementType;
		private ObjectContainer           obj;
		private ModbusAttributeCollection modbusAttrs;
        /// <summary>
        /// Starts as String.Empty, which HasIxsatroProp reads as no property.
        /// </summary>
        private string ixsatro_prop;

		public Element()
		{
			// Models and Modbus attributes exist from construction, so callers can add to them at
			// once; attrs, group, obj and elementType stay null until assigned.
			models   = new ModelCollection();
			modbusAttrs = new ModbusAttributeCollection();
            ixsatro_prop = String.Empty;
		}

		public ObjectContainer Object
		{
			get {return obj;}
			set {obj = value;}
		}

		public ElementType ElementType
		{
			get {return elementType;}
			set {elementType = value;}
		}

		public long Key
		{
			get {return key;}
			set {key = value;}
		}

		public ModelCollection Models
		{
			get {return models;}
		}

		public DataType DataType
		{
			// Reads through Attributes, so Attributes must be assigned first or this throws
			// NullReferenceException.
			get {return attrs.DataType;}
		}

		public ElementAttributeCollection Attributes
		{
			get {return attrs;}
			set {attrs = value;}
		}

		public Group Group
		{
			get {return group;}
			set {group = value;}
		}

		public AccessLevel ReadAccess
		{
			get { return readAccess;}
			set { readAccess = value;}
		}

		public AccessLevel WriteAccess
		{
			get { return writeAccess;}
			set { writeAccess = value;}
		}

		public int CompareTo(object o)
		{
			Element eo;

			// o must be an Element, or the cast throws.
			eo = (Element)o;
			return key.CompareTo(eo.key);
		}

		public ModbusAttributeCollection ModbusAttributes
		{
			get { return modbusAttrs; }
		}

		/// <summary>
		/// True only for a non-empty name; a null IxsatroProperty also reads as true because null
		/// differs from String.Empty.
		/// </summary>
		public bool HasIxsatroProp
		{
            get { return ixsatro_prop !=String.Empty; }
		}

		public string IxsatroProperty
		{
			get {return ixsatro_prop;}
			set {ixsatro_prop = value;}
		}
	}
}
