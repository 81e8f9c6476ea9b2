/*
 * Copies an SDK structure into a data object by reflection and recursion, turning every scalar
 * into a string. Public fields of the source are matched to destination properties by name, or
 * through CDataNameConverter when the names differ. A CollectionBase destination is cleared and
 * refilled from the source's array field. Any other object is walked field by field, and a missing
 * nested destination object is created before the call recurses into it.
 */
using System;
using System.Reflection;

namespace DRADEVIO.bt.psa.v3.SdkLibV30
{
	/// <summary>
	/// SDK→ｶﾌﾟｾﾙ変換
	/// </summary>
	public class CFromSdkConverter
	{
		/// <summary>
		/// 始め字しか変更する必要がないデータ型のリスト
		/// </summary>
		private static System.Collections.ArrayList  m_premitiveTypeList = null;

		/// <summary>
		/// 初期化
		/// </summary>
		static CFromSdkConverter()
		{
			// Types are compared by Type.Name only, without the namespace. Values of these types,
			// and of enums, are stored in the destination as Convert.ToString text.
			m_premitiveTypeList  = new System.Collections.ArrayList();
			m_premitiveTypeList.Add("String");
			m_premitiveTypeList.Add("Byte");
			m_premitiveTypeList.Add("Int16");
			m_premitiveTypeList.Add("Int32");
			m_premitiveTypeList.Add("Int64");
			m_premitiveTypeList.Add("UInt16");
			m_premitiveTypeList.Add("UInt32");
			m_premitiveTypeList.Add("UInt64");
			m_premitiveTypeList.Add("Single");
			m_premitiveTypeList.Add("Double");
			m_premitiveTypeList.Add("Char");
			m_premitiveTypeList.Add("Decimal");
			m_premitiveTypeList.Add("Boolean");
		}

		/// <summary>
		/// コンストラクタ
		/// </summary>
		public CFromSdkConverter()
		{
		}
		
		/// <summary>
		/// カプセルへコピー
		/// </summary>
		/// <param name="source"></param>
		/// <param name="dest"></param>
		/// <returns></returns>
		public static object CopyToDataObject(object source, ref object dest)
		{
			Type sourceType = null;
			Type destType = null;

			// nullであったら、コピーを行わない。
			if (source == null && dest == null)
			{
				// With nothing to copy and nothing to fill, the caller gets null.
				return null;
			}

			if (source == null)
			{
				// A null source leaves the existing destination value unchanged.
				return dest;
			}

			if (dest == null)
			{
				System.Console.WriteLine("1");
				// Without a destination, only a scalar can be produced: for example, Int32 5
				// returns "5". For a complex source the null dest is returned, so nothing is
				// copied.
				if (m_premitiveTypeList.Contains(source.GetType().Name) || source.GetType().IsEnum)
				{
					return Convert.ToString(source);
				}
				return dest;
			}

			sourceType = source.GetType();
			destType = dest.GetType();

			// 配列スキャン
			// 配列の場合は、BaseType=CollectionBase
			if (destType.BaseType.Name.Equals("CollectionBase"))
			{
				//////////////////////////////////////
				//１．配列本体を取得する。
				//////////////////////////////////////
				FieldInfo[] fieldInfos = sourceType.GetFields();
				FieldInfo fieldInfo = null;
				int i;

				// Picks the last public field that is neither "ArraySize" nor named with a "Ptr"
				// ending. For example, with fields ArraySize, Items and ItemsPtr, Items is used.
				for(i=0; i < fieldInfos.Length; i++)
				{
					if (!fieldInfos[i].Name.Equals("ArraySize") && !fieldInfos[i].Name.EndsWith("Ptr"))
					{
						fieldInfo = fieldInfos[i];
					}
				}

				if (fieldInfo != null)
				{
					// The chosen field must hold an array, or the cast throws.
					Array fieldArray = (Array) fieldInfo.GetValue(source);

					//////////////////////////////////////
					//２．配列であれば、配列要素をカプセルに添加する。
					//////////////////////////////////////
					if (fieldArray != null)
					{
						object tempObj = null;
						object tempObj2 = null;

						// destInfo は CollectionBase から継承した Itemｲﾝﾃﾞｸｻに該当するプロパティの情報
						PropertyInfo destInfo = destType.GetProperty("Item");
						// The element type comes from the collection's Item indexer. It must have
						// a public parameterless constructor unless it is String.
						ConstructorInfo ctorInfo = destInfo.PropertyType.GetConstructor(new Type[0]);
						MethodInfo mi = destType.GetMethod("Add");
						MethodInfo mi2 = destType.GetMethod("Clear");

						// Clearing first makes the collection end up with exactly the source
						// array's elements, rather than appending them to earlier contents.
						mi2.Invoke(dest, null);

						for(i=0; i < fieldArray.Length; i++)
						{
							// 要素の型が String 型の場合は、コンストラクタではなくnew Stringすればよい。
							if(destInfo.PropertyType.FullName.Equals(("System.String")))
							{
								// A non-null placeholder is needed so the recursive call converts
								// rather than returns early. A null source element therefore ends
								// up as "".
								tempObj2 = "";
							}
							else
							{
								// 上記以外はコンストラクタで生成
								tempObj2 = ctorInfo.Invoke(null);
							}

							tempObj = fieldArray.GetValue(i);
							tempObj2 = CopyToDataObject(tempObj, ref tempObj2);

							// Add receives the converted element returned by the recursive call.
							mi.Invoke(dest, new object[]{tempObj2});
						}
					}
				}
			}
				//配列以外の場合
			else 
			{
				//////////////////////////////////////
				//１．値型であれば要素値をカプセル添加
				//////////////////////////////////////
				// int, byte, string 等の場合は、値を代入するだけて良い。
				if (m_premitiveTypeList.Contains(sourceType.Name))
				{
					// The string replaces dest as a whole, whatever its previous type was. The
					// caller receives it through both the ref and the return value.
					dest = Convert.ToString(source);
				}
				else if (sourceType.IsEnum)
				{
					dest = Convert.ToString(source);
				}
				else
				{
					/////////////////////////////////
					//  ２．要素毎に再帰呼び出し
					/////////////////////////////////
					// 配列以外は、FieldInfoおよびPropertyInfoおよびプロパティター情報（非配列　）で
					FieldInfo[] fieldInfos = sourceType.GetFields();
					FieldInfo fieldInfo = null;
					object sourceObject = null;
					object destObject = null;
					PropertyInfo destInfo = null;

					for(int i=0; i < fieldInfos.Length; i++)
					{
						fieldInfo = fieldInfos[i];

						// 定義されるデータ型名とプロパティー名が異なったらさらに名称変換を行う
						destInfo = destType.GetProperty(fieldInfo.Name);
						// The alias key uses the source type's name, e.g. a field Input of type
						// cLoadingOption looks up property InputUnit.
						if (destInfo == null)
						{
							string tempString = sourceType.Name + "." + fieldInfo.Name;
							string tempString2 = CDataNameConverter.GetPsdaName(tempString);

							if (tempString2 != null && !tempString2.Equals(""))
							{
								destInfo = destType.GetProperty(tempString2);
							}
						}

						if (destInfo == null)
						{
							System.Console.Write("Name not found! : ");
							System.Console.WriteLine(sourceType.Name + "." + fieldInfo.Name);
							// A field with no matching property is skipped after a console
							// message; the other fields are still copied.
							continue;
						}

						// sdk値の取得
						sourceObject = fieldInfo.GetValue(source);

						// psdl値の取得
						destObject = destInfo.GetValue(dest, null);
						// A nested destination object is created on demand so the recursion has
						// something to fill. Strings are excluded because the null-dest path
						// already returns their text.
						if (destObject == null && sourceObject != null && !destInfo.PropertyType.FullName.Equals("System.String"))
						{
							ConstructorInfo destCtor = destInfo.PropertyType.GetConstructor(new Type[0]);
							if (destCtor != null)
							{
								destObject = destCtor.Invoke(null);
							}
						}

						// 項目値の設定
						destObject = CopyToDataObject(sourceObject, ref destObject);
						// The write-back is needed because scalar conversion produces a new string
						// rather than changing the existing value.
						destInfo.SetValue(dest, destObject, null);
					}
				}
				////////////////////////////////////////////
				//処理結果を設定
				////////////////////////////////////////////
			}

			return dest;
		}
	}
}
