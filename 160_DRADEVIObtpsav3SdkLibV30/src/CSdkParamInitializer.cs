/*
 * Walks the public fields of an object and turns each Int16, Int32 or Int64 field that holds 0
 * into 1. It recurses into fields whose type lives in the SDK struct namespace and writes each
 * result back. Non-zero values are kept, and the same object is returned.
 */
using System;
using System.Reflection;

namespace DRADEVIO.bt.psa.v3.SdkLibV30
{
	/// <summary>
	/// SDK用引数要素の初期値設定(SDK用クリアー)クラス
	/// </summary>
	public class CSdkParamInitializer
	{
		/// <summary>
		/// 初期設定（1を設定しておく）
		/// </summary>
		/// <param name="dest"></param>
		public static object SetNumericValueToOne(object dest)
		{
			// 型取得
			Type dType = null;
			FieldInfo[] dInfos = null;
			FieldInfo dInfo = null;

			// nullであったら、コピーを行わない。
			if (dest == null)
			{
				return null;
			}


			////////////////////////////////////////
			// SDKが定義するoutパラメタは、構造体型であったり
			// ポインター型であったりするので、それぞれ対応する。
			// 数値型については、1を設定しておく。
			///////////////////////////////////////
			dType = dest.GetType();
			// Only public fields are seen, so private numeric members keep their values.
			dInfos = dType.GetFields();

			for (int i=0; i < dInfos.Length; i++)
			{
				dInfo = dInfos[i];
				if (isNumericType(dInfo.FieldType))
				{
					Int64 temp = 0;
					// All three accepted types widen to Int64 without loss for the zero test.
					temp = Convert.ToInt64(dInfo.GetValue(dest));

					if (temp == 0)
					{
						// A boxed Int16 1 is written whatever the field size, relying on
						// reflection to widen it to Int32 or Int64. A value such as 7 or -3 is
						// left as it is.
						dInfo.SetValue(dest, Convert.ToInt16(1));
					}
				}
				else if (isStructType(dInfo.FieldType))
				{
					object sourceObject = null;

					// Struct field values are read out as boxed copies, so the updated copy must
					// be stored back with SetValue or the change would be lost. A null nested
					// value comes back as null and is written back unchanged.
					sourceObject = SetNumericValueToOne(dInfo.GetValue(dest));
					dInfo.SetValue(dest, sourceObject);
				}
			}
			return dest;			
		}


		/// <summary>
		/// 数値系型要素かどうかの判定
		/// </summary>
		/// <param name="targetType"></param>
		/// <returns></returns>
		private static bool isNumericType(Type targetType)
		{
			//値型の数字系要素である場合はtrueを返す。
			if (targetType.Name.ToUpper().Equals("INT16"))
			{
				return true;
			}

			if (targetType.Name.ToUpper().Equals("INT32"))
			{
				return true;
			}

			if (targetType.Name.ToUpper().Equals("INT64"))
			{
				return true;
			}

			return false;
		}


		/// <summary>
		/// 構造体型要素かどうかの判定
		/// </summary>
		/// <param name="targetType"></param>
		/// <returns></returns>
		private static bool isStructType(Type targetType)
		{
			if (targetType == null)
			{
				return false;
			}

			//null以外の構造体型要素である場合はtrueを返す。
			if (targetType.IsEnum)
			{
				// Enums are checked first so that an enum declared in the struct namespace is not
				// recursed into.
				return false;
			}else{
				// A type counts as an SDK struct only if its namespace equals this one, ignoring
				// case.
				if (targetType.Namespace.ToUpper().Equals(("DRADEVIO.OpenApiSDKv2.Outer.Struct").ToUpper()))
				{
					return true;
				}
			}

			return false;
		}

		/// <summary>
		/// コンストラクタ
		/// </summary>
		public CSdkParamInitializer()
		{
		}
	}
}
