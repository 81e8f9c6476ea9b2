using System;
using System.Collections.Generic;

namespace DRADEVIO.OpenApiSDK.Inner.Base
{
	/// <summary>
	/// The OpenAPI version of each connected device, by the hash of the SDK object that holds the
	/// connection (the root object).
	/// </summary>
	public static class connectionInfo
	{
		private static readonly Dictionary<int, int[]> s_Versions = new Dictionary<int, int[]>();
		[ThreadStatic]
		private static int s_CurrentRoot;

		/// <summary>
		/// Records the device version of a connection; SOAP classes created afterwards on this
		/// thread belong to that connection.
		/// </summary>
		public static void SetVersion(int rootObjHash, int major, int minor)
		{
			lock (s_Versions)
			{
				s_Versions[rootObjHash] = new int[] { major, minor };
			}
			s_CurrentRoot = rootObjHash;
		}

		/// <summary>root object of the connection last recorded on this thread</summary>
		internal static int CurrentRoot
		{
			get { return s_CurrentRoot; }
		}

		internal static bool Contains(int rootObjHash)
		{
			lock (s_Versions)
			{
				return s_Versions.ContainsKey(rootObjHash);
			}
		}

		/// <summary>major version of the connection's device</summary>
		public static int GetVersion_Major(int rootObjHash)
		{
			lock (s_Versions)
			{
				return s_Versions[rootObjHash][0];
			}
		}

		/// <summary>minor version of the connection's device</summary>
		public static int GetVersion_Minor(int rootObjHash)
		{
			lock (s_Versions)
			{
				return s_Versions[rootObjHash][1];
			}
		}
	}
}
