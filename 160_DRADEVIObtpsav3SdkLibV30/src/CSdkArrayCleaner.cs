/*
 * Recursively walks an object and resets the contents of the arrays reachable from it. Arrays have
 * their elements cleaned first and are then set to default values. Other objects have their public
 * instance fields visited. Primitive, enum and string values are not descended into.
 */
using System;
using System.Reflection;

namespace DRADEVIO.bt.psa.v3.SdkLibV30
{
	/// <summary>
	/// SDK用データ構造内の配列要素のクリーナー
	/// </summary>
	public class CSdkArrayCleaner
	{

		/// <summary>
		/// コンストラクタ
		/// </summary>
		public CSdkArrayCleaner()
		{
		}

		/// <summary>
		/// データ領域クリアー
		/// </summary>
		/// <param name="source"></param>
		public static void Clear(object source)
		{
			// nullであったら、コピーを行わない。
			if (source == null)
			{
				return;
			}

			Type sourceType = source.GetType();

			//////////////////////////////////////
			//１．配列であれば、配列要素をクリアする。
			//２．参照型であればnullを設定する。
			//３．値型と文字列であれば、設定なし
			//４．その他は、要素毎に再帰呼び出し
			//////////////////////////////////////
			if (isArrayType(sourceType))
			{
				Array array = (Array)source;

				// Elements are cleaned before the array is reset, so arrays nested inside the
				// elements are also cleared.
				foreach (object item in array)
				{
					Clear(item);
				}

				// Resets every slot to its default, e.g. an int[] of {3,4} becomes {0,0} and
				// object slots become null. The array keeps its length.
				Array.Clear(array, 0, array.Length);
			}
			else if (sourceType.IsPointer)
			{
				source = IntPtr.Zero;
			}
			else if (isPremitive(sourceType))
			{
				source = null;
			}
			else
			{
				FieldInfo[] fieldInfos = sourceType.GetFields(BindingFlags.Public | BindingFlags.Instance);
				FieldInfo fieldInfo = null;
				object sourceObject = null;

				for(int i=0; i < fieldInfos.Length; i++)
				{
					fieldInfo = fieldInfos[i];
					// Arrays reached through a field are shared references, so clearing them here
					// changes the object that holds them.
					sourceObject = fieldInfo.GetValue(source);

					if (sourceObject != null)
					{
						// Scalar field values are left alone; only composite values are visited.
						if(!isPremitive(sourceObject.GetType()))
						{
							Clear(sourceObject);
						}
					}
				}
			}
		}


		/// <summary>
		/// 配列要素かどうかの判定
		/// </summary>
		/// <param name="targetType"></param>
		/// <returns></returns>
		private static bool isArrayType(Type targetType)
		{
			// A null type counts as not an array.
			if (targetType == null)
			{
				return false;
			}

			//配列である場合はtrueを返し、それ以外は、falseを返す。
			if (targetType.IsArray)
			{
				return true;
			}
			else
			{
				return false;
			}
		}


		/// <summary>
		/// 値型要素か文字列かの判定
		/// </summary>
		/// <param name="targetType"></param>
		/// <returns></returns>
		private static bool isPremitive(Type targetType)
		{
			//値型である場合はtrueを返す。
			if (targetType.IsPrimitive)
			{
				// IsPrimitive covers the built-in numeric types, Boolean, Char and the
				// pointer-sized integers. Decimal is not among them.
				return true;
			}

			if (targetType.IsEnum)
			{
				return true;
			}

			if (targetType.FullName.Equals("System.String"))
			{
				return true;
			}

			return false;
		}
	}
}
