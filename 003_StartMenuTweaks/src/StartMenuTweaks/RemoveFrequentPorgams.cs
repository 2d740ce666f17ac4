using System;


namespace StartMenuTweaks
{
    /// <summary>
    /// Removes the frequent programs list button from the start menu
    /// </summary>
    public class RemoveFrequentPorgams : Interfaces.IBooleanTweaker
	{
		#region IBooleanTweaker Members

		/// <summary>
		/// Localized under key 2138; Description below always returns an empty string, so this is
		/// the only text.
		/// </summary>
		public string Name
		{
            get { return Localizator.SG.Get(2138, "Remove 'Frequent Programs' list"); }
		}

		public string Description
		{
            get { return String.Empty; }
		}

		#endregion
	}
}
