using System;
using System.Reflection;

namespace Infragistics.Win.UltraWinChart.WinChartHelper
{
	/// <summary>
	/// Applies the default preset of the design assembly (loaded by name when it is
	/// installed) to a new chart.
	/// </summary>
	public class DefaultPresetProxy
	{
		private MethodInfo loadMethod;
		private bool error;

		public DefaultPresetProxy(string designAssemblyName)
		{
			try
			{
				Assembly assembly = Assembly.Load(designAssemblyName);
				foreach (Type type in assembly.GetExportedTypes())
				{
					MethodInfo method = type.GetMethod("LoadDefaultPreset", BindingFlags.Public | BindingFlags.Static, null, new Type[] { typeof(UltraChart) }, null);
					if (method != null)
						this.loadMethod = method;
				}
			}
			catch (Exception)
			{
			}
			this.error = this.loadMethod == null;
		}

		public bool Error
		{
			get { return this.error; }
		}

		public void LoadDefaultPreset(UltraChart chart)
		{
			this.loadMethod.Invoke(null, new object[] { chart });
		}
	}
}
