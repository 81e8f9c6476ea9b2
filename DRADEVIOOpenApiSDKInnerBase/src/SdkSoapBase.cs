using System;
using System.Collections.Generic;
using System.Globalization;
using System.Reflection;
using System.Xml;

namespace DRADEVIO.OpenApiSDK.Inner.Base
{
	/// <summary>
	/// Base of the SOAP classes (command tables). It builds a request message from an SDK struct
	/// and fills an SDK struct from a reply, along the field paths of its commands.
	/// Struct members are public fields; an array field is a list whose entries are repeated
	/// elements, limited by the ArraySize field beside it. Paths are matched from their ends, so a
	/// struct path may start deeper (or shallower) than its element path.
	/// </summary>
	public class SdkSoapBase
	{
		/// <summary>version ("Major_Minor") the table is registered under</summary>
		protected string m_ConnectedVersion;
		/// <summary>the command table</summary>
		protected internal Command[] GetCommandTbl;
		/// <summary>hash of the root object whose connection this table belongs to</summary>
		protected int m_iRootObjHash;

		/// <summary>constructor: the table belongs to the connection last recorded on this thread</summary>
		public SdkSoapBase()
		{
			m_iRootObjHash = connectionInfo.CurrentRoot;
		}

		/// <summary>True when the device version of soap's connection is known.</summary>
		protected bool RequireOpenAPIVersion(object soap)
		{
			return connectionInfo.Contains(((SdkSoapBase)soap).m_iRootObjHash);
		}

		/// <summary>
		/// The request message AppReq&lt;MappedApi&gt; of methodName: its fixed elements and
		/// the values of ipData along PropertyArg (null fields are left out).
		/// </summary>
		public XmlElement MakeRequest(string methodName, object ipData)
		{
			Command cmd = FindCommand(methodName);
			XmlDocument doc = new XmlDocument();
			XmlElement request = doc.CreateElement("AppReq" + cmd.MappedApi);
			doc.AppendChild(request);
			for (int i = 0; i < cmd.Fixed.GetLength(0); i++)
			{
				if (cmd.Fixed[i, 0] != "")
				{
					Child(request, cmd.Fixed[i, 0], 0).InnerText = cmd.Fixed[i, 1];
				}
			}
			int count = Math.Min(cmd.PropertyArg.GetLength(1), cmd.ParamNestArg.GetLength(1));
			for (int i = 0; i < count && ipData != null; i++)
			{
				if (cmd.PropertyArg[0, i] == "" || cmd.ParamNestArg[0, i] == "")
				{
					continue;
				}
				string[] fields = FieldPath(cmd.PropertyArg[0, i]);
				string[] elements = cmd.ParamNestArg[0, i].Split('.');
				List<KeyValuePair<string, int[]>> leaves = new List<KeyValuePair<string, int[]>>();
				CollectLeaves(ipData, fields, 0, new int[fields.Length], leaves);
				int shift = elements.Length - fields.Length;
				foreach (KeyValuePair<string, int[]> leaf in leaves)
				{
					XmlElement node = request;
					for (int e = 0; e < elements.Length; e++)
					{
						int f = e - shift;
						node = Child(node, elements[e], f >= 0 ? leaf.Value[f] : 0);
					}
					node.InnerText = leaf.Key;
				}
			}
			return request;
		}

		/// <summary>Fills opData from the reply message along ReturnNestArg/ReturnArg.</summary>
		public void ReadResponse(string methodName, XmlNode response, object opData)
		{
			Command cmd = FindCommand(methodName);
			int count = Math.Min(cmd.ReturnArg.GetLength(1), cmd.ReturnNestArg.GetLength(1));
			for (int i = 0; i < count; i++)
			{
				if (cmd.ReturnArg[0, i] == "" || cmd.ReturnNestArg[0, i] == "")
				{
					continue;
				}
				string[] fields = FieldPath(cmd.ReturnArg[0, i]);
				string[] elements = cmd.ReturnNestArg[0, i].Split('.');
				int shift = elements.Length - fields.Length;
				XmlNode node = response;
				for (int e = 0; e < shift && node != null; e++)
				{
					node = FirstChild(node, elements[e]);
				}
				if (node != null)
				{
					ReadField(node, elements, shift, opData, fields, 0);
				}
			}
		}

		private Command FindCommand(string methodName)
		{
			foreach (Command cmd in GetCommandTbl)
			{
				if (cmd.MethodName == methodName)
				{
					return cmd;
				}
			}
			throw new ArgumentException(methodName + " is not in the command table of " + GetType().Name);
		}

		// The struct path without its leading class name.
		private static string[] FieldPath(string path)
		{
			string[] parts = path.Split('.');
			string[] fields = new string[parts.Length - 1];
			Array.Copy(parts, 1, fields, 0, fields.Length);
			return fields;
		}

		// Every value along fields, with the list index taken at each array field.
		private static void CollectLeaves(object obj, string[] fields, int pos, int[] indexes, List<KeyValuePair<string, int[]>> leaves)
		{
			FieldInfo field = obj.GetType().GetField(fields[pos]);
			object value = (field == null) ? null : field.GetValue(obj);
			if (value == null)
			{
				return;
			}
			if (value is Array && !(value is byte[]))
			{
				Array list = (Array)value;
				int count = list.Length;
				FieldInfo size = obj.GetType().GetField("ArraySize");
				if (size != null)
				{
					count = Math.Min(count, Convert.ToInt32(size.GetValue(obj)));
				}
				for (int k = 0; k < count; k++)
				{
					indexes[pos] = k;
					object item = list.GetValue(k);
					if (item == null)
					{
						continue;
					}
					if (pos == fields.Length - 1)
					{
						leaves.Add(new KeyValuePair<string, int[]>(ToText(item), (int[])indexes.Clone()));
					}
					else
					{
						CollectLeaves(item, fields, pos + 1, indexes, leaves);
					}
				}
				indexes[pos] = 0;
			}
			else if (pos == fields.Length - 1)
			{
				leaves.Add(new KeyValuePair<string, int[]>(ToText(value), (int[])indexes.Clone()));
			}
			else
			{
				CollectLeaves(value, fields, pos + 1, indexes, leaves);
			}
		}

		// Sets fields[pos] of obj from the element(s) elements[epos] below node.
		private static void ReadField(XmlNode node, string[] elements, int epos, object obj, string[] fields, int pos)
		{
			FieldInfo field = obj.GetType().GetField(fields[pos]);
			if (field == null)
			{
				return;
			}
			Type type = field.FieldType;
			bool last = (pos == fields.Length - 1);
			if (epos < 0)
			{
				// A struct level that the message does not have.
				object inner = field.GetValue(obj) ?? Activator.CreateInstance(type);
				ReadField(node, elements, epos + 1, inner, fields, pos + 1);
				field.SetValue(obj, inner);
				return;
			}
			if (type.IsArray && type != typeof(byte[]))
			{
				List<XmlNode> items = Children(node, elements[epos]);
				Type itemType = type.GetElementType();
				Array list = (Array)field.GetValue(obj);
				if (list == null || list.Length < items.Count)
				{
					Array grown = Array.CreateInstance(itemType, items.Count);
					if (list != null)
					{
						Array.Copy(list, grown, list.Length);
					}
					list = grown;
				}
				for (int k = 0; k < items.Count; k++)
				{
					if (last)
					{
						if (items[k].InnerText != "" || itemType == typeof(string))
						{
							list.SetValue(FromText(items[k].InnerText, itemType), k);
						}
					}
					else
					{
						object item = list.GetValue(k) ?? Activator.CreateInstance(itemType);
						ReadField(items[k], elements, epos + 1, item, fields, pos + 1);
						list.SetValue(item, k);
					}
				}
				field.SetValue(obj, list);
				FieldInfo size = obj.GetType().GetField("ArraySize");
				if (size != null)
				{
					size.SetValue(obj, Convert.ChangeType(items.Count, size.FieldType));
				}
				return;
			}
			XmlNode child = FirstChild(node, elements[epos]);
			if (child == null)
			{
				return;
			}
			if (last)
			{
				if (child.InnerText != "" || type == typeof(string))
				{
					field.SetValue(obj, FromText(child.InnerText, type));
				}
			}
			else
			{
				object inner = field.GetValue(obj) ?? Activator.CreateInstance(type);
				ReadField(child, elements, epos + 1, inner, fields, pos + 1);
				field.SetValue(obj, inner);
			}
		}

		// The index-th child element named name, created (with those before it) when missing.
		private static XmlElement Child(XmlElement parent, string name, int index)
		{
			List<XmlNode> found = Children(parent, name);
			while (found.Count <= index)
			{
				XmlElement created = parent.OwnerDocument.CreateElement(name);
				parent.AppendChild(created);
				found.Add(created);
			}
			return (XmlElement)found[index];
		}

		private static XmlNode FirstChild(XmlNode parent, string name)
		{
			List<XmlNode> found = Children(parent, name);
			return (found.Count > 0) ? found[0] : null;
		}

		private static List<XmlNode> Children(XmlNode parent, string name)
		{
			List<XmlNode> found = new List<XmlNode>();
			foreach (XmlNode child in parent.ChildNodes)
			{
				if (child.NodeType == XmlNodeType.Element && child.LocalName == name)
				{
					found.Add(child);
				}
			}
			return found;
		}

		private static string ToText(object value)
		{
			if (value is bool)
			{
				return ((bool)value) ? "true" : "false";
			}
			IFormattable formattable = value as IFormattable;
			return (formattable != null && !(value is Enum)) ? formattable.ToString(null, CultureInfo.InvariantCulture) : value.ToString();
		}

		private static object FromText(string text, Type type)
		{
			if (type.IsEnum)
			{
				return Enum.Parse(type, text, true);
			}
			return Convert.ChangeType(text, type, CultureInfo.InvariantCulture);
		}
	}
}
