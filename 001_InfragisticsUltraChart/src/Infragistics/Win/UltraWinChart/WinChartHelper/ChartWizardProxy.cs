using System;
using System.ComponentModel;
using System.Reflection;
using System.Windows.Forms;
using Infragistics.UltraChart.Resources;

namespace Infragistics.Win.UltraWinChart.WinChartHelper
{
	/// <summary>
	/// Opens the chart wizard of the design assembly, which is loaded by name when it is
	/// installed; Error and Message tell why it could not be.
	/// </summary>
	public class ChartWizardProxy : IDisposable
	{
		private Form wizard;
		private bool error;
		private string message = "";

		public ChartWizardProxy(string designAssemblyName)
		{
			try
			{
				Assembly assembly = Assembly.Load(designAssemblyName);
				foreach (Type type in assembly.GetExportedTypes())
				{
					if (type.Name == "ChartWizard" && typeof(Form).IsAssignableFrom(type))
						this.wizard = (Form)Activator.CreateInstance(type);
				}
				if (this.wizard == null)
				{
					this.error = true;
					this.message = "ChartWizard not found in " + designAssemblyName;
				}
			}
			catch (Exception e)
			{
				this.error = true;
				this.message = e.Message;
			}
		}

		public bool Error
		{
			get { return this.error; }
		}

		public string Message
		{
			get { return this.message; }
		}

		/// <summary>The component being designed, handed to the wizard as its tag.</summary>
		public IComponent Component
		{
			set { this.wizard.Tag = value; }
		}

		public void ShowDialog(IChartComponent chart, bool outOfBox)
		{
			this.wizard.ShowDialog();
			chart.Invalidate(Infragistics.UltraChart.Shared.Styles.CacheLevel.LayerLevelCache);
		}

		public void Dispose()
		{
			if (this.wizard != null)
				this.wizard.Dispose();
		}
	}
}
