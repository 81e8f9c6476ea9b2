/*
 * Copies a data object into an existing SDK structure by reflection, the reverse direction of
 * CFromSdkConverter. Each public field of the destination is matched to a source property by name,
 * or through CDataNameConverter using the destination type's name. A CollectionBase source
 * allocates the destination array and sets its ArraySize, then fills the elements one by one.
 * Scalar fields are parsed from the source value according to the field's type name. Other
 * non-primitive fields recurse into the field's current value and are written back.
 */
using System;
using System.Reflection;

namespace DRADEVIO.bt.psa.v3.SdkLibV30
{
	/// <summary>
	/// ｶﾌﾟｾﾙ→Sdk変換クラス
	/// </summary>
	public class CToSdkConverter
	{

		/// <summary>
		/// コンストラクタ
		/// </summary>
		public CToSdkConverter()
		{
		}
		
		/// <summary>
		/// sdk形式にデータ型変換
		/// </summary>
		/// <param name="source"></param>
		/// <param name="dest"></param>
		/// <returns></returns>
		public static object CopyToSdkData(object source, object dest)
		{

			Type sourceType = null;
			Type destType = null;

			// nullであったら、コピーを行わない。
			if (source == null || dest == null)
			{
				// The destination must already exist. In a recursive call, a null source value
				// makes this return null, and that null is then written into the parent field.
				return null;
			}

			sourceType = source.GetType();
			destType = dest.GetType();

			///////////////////////////
			/// １．SdkArrayAttributeの有無で配列に対応
			/// ２．通常データはDataTypeの値分ループ
			/// ３．Convertor
			///////////////////////////
			PropertyInfo[] sourceInfos = sourceType.GetProperties();
			// The destination's public fields, not the source properties, decide what gets copied
			// in the non-collection branch.
			FieldInfo[] destInfos = destType.GetFields();
			object temp = null;
			try
			{
				// 配列スキャン
				// 配列の場合は、BaseType=CollectionBase
				if (sourceType.BaseType.Name.Equals("CollectionBase"))
				{
					////////////////////////////////////
					//  配列数の設定は、SdkPropertyにArraySizeを定義
					///////////////////////////////////
					FieldInfo sizeDest = destType.GetField("ArraySize");
					// ArraySize is stored as Int16, so more than 32767 elements makes
					// Convert.ToInt16 throw OverflowException. The catch below logs it and
					// passes it on to the caller.
					PropertyInfo sizeSource = sourceType.GetProperty("Count");
					int eleCount = 0;
					// The element count is taken from the collection's Count property.
					eleCount = Convert.ToInt32(sizeSource.GetValue(source, null));

					// 定義される配列要素数
					if (sizeDest != null)
					{
						// ArraySize is written only when the destination declares that field.
						sizeDest.SetValue(dest, Convert.ToInt16(eleCount));
					}

					////////////////////////////////////
					//１．destPropメンバーを特定し、その核
					////////////////////////////////////
					FieldInfo[] destInfos2 = destType.GetFields();
					FieldInfo destInfo2 = null;

					for(int i=0; i < destInfos2.Length; i++)
					{
						// Fields named ArraySize or ending in "Ptr" are skipped. Every other field
						// is replaced by a new instance built through a constructor taking an int.
						if (destInfos2[i].Name.Equals("ArraySize") || destInfos2[i].Name.EndsWith("Ptr"))
						{
						}
						else
						{
							destInfo2 = destInfos2[i];

							if (destInfo2 != null)
							{
								//////////////////////////////////
								//　配列数分をnew
								//////////////////////////////////
								Type[] types = {typeof(int)};

								ConstructorInfo ctorInfo = destInfo2.FieldType.GetConstructor(types);

								if (ctorInfo != null)
								{
									// For an array field this creates an array of eleCount
									// elements, e.g. a Count of 3 gives a 3-element array. Struct
									// elements start at their default values and class elements
									// start as null.
									temp = ctorInfo.Invoke(new object[]{eleCount});
									destInfo2.SetValue(dest, temp);
								}
							}
						}
					}
					/////////////////////////////////
					//  2.各要素を設定する。
					/////////////////////////////////
					PropertyInfo sourceProperty = sourceType.GetProperty("Item");
					// This uses the last field handled by the loop above, which is the array just
					// allocated.
					Array destArray = (Array)destInfo2.GetValue(dest);

					for (int i=0; i < eleCount; i++)
					{
						object sourceEle = sourceProperty.GetValue(source, new object[]{i});
						object destEle = destArray.GetValue(i);

						// Each element is filled through recursion. A class-typed slot that is
						// still null makes the recursive call return at once, so it stays null.
						CopyToSdkData(sourceEle, destEle);
						// For struct elements, GetValue returned a boxed copy, so storing it back
						// is what makes the filled values reach the array.
						destArray.SetValue(destEle, i);
					}
				}
				else
				{
					for (int i=0; i < destInfos.Length; i++)
					{
						//===============================
						// 設定項目の取得　
						// ①XsdfilePtrの場合は、予約語を使用しているので、別の名称でテーブルを走査する
						//===============================
						FieldInfo destInfo = destInfos[i];
						// The source property is looked up under the destination field's name.
						PropertyInfo sourceInfo = sourceType.GetProperty(destInfo.Name);
						string tempString = null;

						if (sourceInfo == null)
						{
							// The alias key uses the destination type's name, e.g.
							// "cLoadingOption.Input" resolves to the source property InputUnit.
							tempString = destType.Name + "." + destInfo.Name;
							string tempString2 = CDataNameConverter.GetPsdaName(tempString);

							if (tempString2 != null && !tempString2.Equals(""))
							{
								sourceInfo = sourceType.GetProperty(tempString2);
							}
						}


						if (sourceInfo == null)
						{
							System.Console.Write("Name not match! : ");
							System.Console.WriteLine(tempString);
							// An unmatched field keeps its current value, and the loop moves on to
							// the next field.
							continue;
						}

						// 指定した項目名情報を取得
						temp = sourceInfo.GetValue(source, null);


						Type destInfoType = destInfo.FieldType;
						// The branch is chosen by the field type's short name. Each numeric branch
						// follows the Int16 rule: null or "" becomes 0, and other text must parse.
						if (destInfoType.Name.Equals("Int16"))
						{
							// Null or an empty string gives 0, and any other text must parse: "12"
							// gives 12, while "abc" throws FormatException. The catch below then
							// logs it and passes it on to the caller.
							if (temp != null && !temp.Equals(""))
								destInfo.SetValue(dest, Convert.ToInt16(temp));
							else
								destInfo.SetValue(dest, Convert.ToInt16(0));
						}
						else if (destInfoType.Name.Equals("Int32"))
						{
							if (temp != null && !temp.Equals(""))
								destInfo.SetValue(dest, Convert.ToInt32(temp));
							else
								destInfo.SetValue(dest, Convert.ToInt32(0));
						}
						else if (destInfoType.Name.Equals("Int64"))
						{
							if (temp != null && !temp.Equals(""))
								destInfo.SetValue(dest, Convert.ToInt64(temp));
							else
								destInfo.SetValue(dest, Convert.ToInt64(0));
						}
						else if (destInfoType.Name.Equals("Byte"))
						{
							if (temp != null && !temp.Equals(""))
								destInfo.SetValue(dest, Convert.ToByte(temp));
							else
								destInfo.SetValue(dest, Convert.ToByte(0));
						}
						else if (destInfoType.Name.Equals("Boolean"))
						{
							// Text must be "True" or "False", in any case; "1" throws
							// FormatException.
							if (temp != null && !temp.Equals(""))
								destInfo.SetValue(dest, Convert.ToBoolean(temp));
							else
								destInfo.SetValue(dest, false);
						}
						else if (destInfoType.Name.Equals("Char"))
						{
							// Text must be exactly one character; "ab" throws. An empty value
							// stores the zero character.
							if (temp != null && !temp.Equals(""))
								destInfo.SetValue(dest, Convert.ToChar(temp));
							else
								destInfo.SetValue(dest, Convert.ToChar(0));
						}
						else if (destInfoType.Name.Equals("Single"))
						{
							// Floating-point and decimal text is parsed with the current culture's
							// number format.
							if (temp != null && !temp.Equals(""))
								destInfo.SetValue(dest, Convert.ToSingle(temp));
							else
								destInfo.SetValue(dest, Convert.ToSingle(0));
						}
						else if (destInfoType.Name.Equals("Double"))
						{
							if (temp != null && !temp.Equals(""))
								destInfo.SetValue(dest, Convert.ToDouble(temp));
							else
								destInfo.SetValue(dest, Convert.ToDouble(0));
						}
						else if (destInfoType.Name.Equals("Decimal"))
						{
							if (temp != null && !temp.Equals(""))
								destInfo.SetValue(dest, Convert.ToDecimal(temp));
							else
								destInfo.SetValue(dest, Convert.ToDecimal(0));
						}
						else if (destInfoType.Name.Equals("String"))
						{
							// A null source value becomes "" here, because Convert.ToString
							// returns an empty string for a null object.
							destInfo.SetValue(dest, Convert.ToString(temp));
						}
						else if (destInfoType.IsEnum)
						{
							if (temp != null && !temp.Equals(""))
							{
								// Parsing ignores case, e.g. "auto" matches a member named Auto,
								// and a numeric string is also accepted. An unknown name throws
								// ArgumentException. An empty value leaves the field unchanged.
								destInfo.SetValue(dest, Enum.Parse(destInfoType, Convert.ToString(temp), true));
							}
						}
						else if (!destInfoType.IsPrimitive)
						{
							//構造体ＳＤＫについては、構造体型を指定して、データを受け渡す
							//カプセルデータ構造の内部には配列がある場合も要素がある場合もあるので、
							//再度、SdkParamConverterを呼び出す。
							object destTempObj = destInfo.GetValue(dest);
							// The recursion fills the field's current value. For a struct field
							// this is a boxed copy, so the SetValue below is needed to keep the
							// result.
							destTempObj = CopyToSdkData(temp, destTempObj);

							// 値をセットして、次へ
							destInfo.SetValue(dest, destTempObj);
						}
						else
						{
							// The remaining primitive types, such as UInt16, UInt32, UInt64 and
							// SByte, are not converted; the field keeps its value and only its
							// name is logged.
							System.Console.Write("Unknown Type : ");
							System.Console.WriteLine(destInfo.Name);
						}
					}
				}
			}
			catch (Exception e)
			{
				// Any exception ends the conversion; it is logged and passed on to the caller.
				System.Console.WriteLine(e);
				throw;
			}

			// The same destination instance is returned. When it is a boxed struct, the caller
			// must store the returned value back, as the recursive calls above do.
			return dest;
		}
	}
}
