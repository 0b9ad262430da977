namespace Infragistics.Win
{
	/// <summary>
	/// A control whose product and version the about dialog shows.
	/// </summary>
	public interface IUltraLicensedComponent
	{
	}
}
