using Interfaces;

namespace MailTweakers
{
	/// <summary>
	/// Boolean tweak under localization key 2092, with an empty description.
	/// </summary>
	public class OutlookTodayPageEnabled :IBooleanTweaker
	{
		#region IBooleanTweaker Members

		public string Name
		{
			get { return Localizator.SG.Get(2092, "Disable Outlook Today Page"); }
		}

		public string Description
		{
			get { return string.Empty; }
		}

		#endregion
	}
}
