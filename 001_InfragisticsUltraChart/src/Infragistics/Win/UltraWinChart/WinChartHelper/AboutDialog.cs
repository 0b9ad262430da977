/*
 * Builds a small fixed-size window in code that shows the component's type name and its assembly's
 * name and version, with an OK button that closes it when shown modally.
 */
using System;
using System.Drawing;
using System.Reflection;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinChart.WinChartHelper.Shared
{
	/// <summary>
	/// Shows the name and version of a control's assembly.
	/// </summary>
	public class AboutDialog : Form
	{
		public AboutDialog(IUltraLicensedComponent component)
		{
			AssemblyName name = component.GetType().Assembly.GetName();
			this.Text = "About";
			this.FormBorderStyle = FormBorderStyle.FixedDialog;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.StartPosition = FormStartPosition.CenterParent;
			this.ClientSize = new Size(300, 100);

			Label label = new Label();
			label.Text = component.GetType().Name + "\r\n" + name.Name + " " + name.Version;
			label.SetBounds(12, 12, 276, 40);
			this.Controls.Add(label);

			Button ok = new Button();
			ok.Text = "OK";
			ok.DialogResult = DialogResult.OK;
			// The button's right edge (213 + 75 = 288) lines up with the label's (12 + 276),
			// leaving a 12-pixel margin inside the 300-wide client area.
			ok.SetBounds(213, 65, 75, 23);
			this.Controls.Add(ok);
			this.AcceptButton = ok;
		}
	}
}
