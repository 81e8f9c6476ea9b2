using System;
using System.Collections.Generic;

namespace DRADEVIO.OpenApiSDK.Inner.Base
{
	/// <summary>
	/// The command tables of all SOAP classes, by protocol version ("Major_Minor") and SDK method name.
	/// </summary>
	public class SoapContainer
	{
		private static readonly Dictionary<string, Dictionary<string, SdkSoapBase>> s_Tables =
			new Dictionary<string, Dictionary<string, SdkSoapBase>>();

		/// <summary>
		/// Registers the commands of soap's table under version; a later table replaces an earlier
		/// one's command of the same method name.
		/// </summary>
		public static void RegistCommandTbl(string version, ref Command[] commandTbl, object soap)
		{
			SdkSoapBase owner = (SdkSoapBase)soap;
			// A derived class may declare its own table field; the mapping reads the base's.
			owner.GetCommandTbl = commandTbl;
			lock (s_Tables)
			{
				Dictionary<string, SdkSoapBase> table;
				if (!s_Tables.TryGetValue(version, out table))
				{
					table = new Dictionary<string, SdkSoapBase>();
					s_Tables[version] = table;
				}
				foreach (Command cmd in commandTbl)
				{
					table[cmd.MethodName] = owner;
				}
			}
		}

		/// <summary>The SOAP class that maps methodName for version, or null.</summary>
		public static SdkSoapBase GetSoap(string version, string methodName)
		{
			lock (s_Tables)
			{
				Dictionary<string, SdkSoapBase> table;
				SdkSoapBase soap;
				if (version != null && s_Tables.TryGetValue(version, out table) && table.TryGetValue(methodName, out soap))
				{
					return soap;
				}
				return null;
			}
		}
	}
}
