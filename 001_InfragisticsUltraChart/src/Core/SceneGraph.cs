using System;
using System.Collections;
using Infragistics.UltraChart.Core.Primitives;

namespace Infragistics.UltraChart.Core
{
	/// <summary>
	/// The ordered list of primitives a chart is drawn from; later primitives draw over
	/// earlier ones.
	/// </summary>
	public class SceneGraph : IEnumerable
	{
		private ArrayList primitives = new ArrayList();

		public void Add(Primitive primitive)
		{
			this.primitives.Add(primitive);
		}

		public void Clear()
		{
			this.primitives.Clear();
		}

		public int Count
		{
			get { return this.primitives.Count; }
		}

		public Primitive this[int index]
		{
			get { return (Primitive)this.primitives[index]; }
		}

		public IEnumerator GetEnumerator()
		{
			return this.primitives.GetEnumerator();
		}
	}
}
