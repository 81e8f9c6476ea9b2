using System;

namespace DRADEVIO.OpenApiSDK.Inner.Base
{
	/// <summary>
	/// One entry of a command table: an SDK method, the OpenAPI message it is sent as, and the
	/// field paths that map the SDK structs onto the message's elements.
	/// Each name array is a two-row table; row 0 holds the paths, row 1 one empty string per path.
	/// A struct path starts with the struct's class name, the element path with the first element
	/// below the message; PropertyArg pairs with ParamNestArg and ReturnArg with ReturnNestArg by
	/// column.
	/// </summary>
	public class Command
	{
		/// <summary>SDK method name</summary>
		public readonly string MethodName;
		/// <summary>OpenAPI message without its AppReq/AppRes prefix</summary>
		public readonly string MappedApi;
		/// <summary>element of the reply that holds the result (informational)</summary>
		public readonly string ReturnFieldName;
		/// <summary>fixed request elements: one {name, value} per row</summary>
		public readonly string[,] Fixed;
		/// <summary>request struct field paths</summary>
		public readonly string[,] PropertyArg;
		/// <summary>request element paths</summary>
		public readonly string[,] ParamNestArg;
		/// <summary>reply struct field paths</summary>
		public readonly string[,] ReturnArg;
		/// <summary>reply element paths</summary>
		public readonly string[,] ReturnNestArg;

		/// <summary>
		/// constructor. The last argument, given by some tables (true or false), is read by no caller.
		/// </summary>
		public Command(string methodName, string mappedApi, string returnFieldName, string[,] fixedArg,
			string[,] propertyArg, string[,] paramNestArg, string[,] returnArg, string[,] returnNestArg, bool flag = true)
		{
			MethodName = methodName;
			MappedApi = mappedApi;
			ReturnFieldName = returnFieldName;
			Fixed = fixedArg;
			PropertyArg = propertyArg;
			ParamNestArg = paramNestArg;
			ReturnArg = returnArg;
			ReturnNestArg = returnNestArg;
		}
	}
}
