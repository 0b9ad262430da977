namespace Infragistics.UltraChart.Resources.Appearance
{
	/// <summary>
	/// An appearance nested in another one under a property name; changes are reported
	/// through the parent.
	/// </summary>
	public class AppearanceHelper : ChartAppearance
	{
		protected internal ChartAppearance parentAppearance;
		protected internal string appearanceProperty;

		public AppearanceHelper()
		{
		}

		public AppearanceHelper(ChartAppearance parent, string property)
		{
			this.parentAppearance = parent;
			this.appearanceProperty = property;

			if (parent != null)
			{
				this.component = parent.component;
			}
		}

		/// <summary>
		/// Sets the appearance this one is nested in.
		/// </summary>
		public void SetParentAppearance(ChartAppearance parent)
		{
			this.parentAppearance = parent;
		}

		/// <summary>
		/// Sets the name of the parent's property that holds this appearance.
		/// </summary>
		public void SetParentProperty(string property)
		{
			this.appearanceProperty = property;
		}

		/// <summary>
		/// Reports a changed setting through the parent, or directly when there is none;
		/// nothing while this appearance's updates are suspended.
		/// </summary>
		protected void UpdateParentProperty()
		{
			if (this.noUpdate)
			{
				return;
			}

			if (this.parentAppearance != null)
			{
				this.parentAppearance.UpdateAll(false, true);
			}
			else
			{
				this.UpdateAll(false, true);
			}
		}
	}
}
