/*
 * An object holding its category, its elements by key, its digital points, and the same elements
 * grouped by Group; AddElement feeds both element views.
 */
namespace Basler.AppColdFireGenI
{
	public class ObjectContainer : BaseObject
	{
		private ObjectCategory cat;
		private ElementCollection elements;
		private DigitalPointCollection digitalPoints;
		private GroupElementCollection groupEl;

		public ObjectContainer()
		{
			elements = new ElementCollection();
			digitalPoints = new DigitalPointCollection ();
			groupEl = new GroupElementCollection ();
		}

		public ObjectCategory Category
		{
			get {return cat;}
			set {cat = value;}
		}

		public void AddElement(Element e)
		{
			// A duplicate key throws here, before the grouped view is touched. Elements reach
			// ElementsByGroup only if their group was first registered with AddGroup.
			elements.Add(e);
			groupEl.AddElement (e);
		}

		public ElementCollection Elements
		{
			get { return elements; }
		}

		public DigitalPointCollection DigitalPoints
		{
			get { return digitalPoints; }
		}

		public GroupElementCollection ElementsByGroup
		{
			get { return groupEl; }
		}
	}
}
