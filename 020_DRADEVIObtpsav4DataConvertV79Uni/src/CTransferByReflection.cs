/*
 * Copies values from one object into another by matching public member names through reflection,
 * in one of four directions chosen by CopyMethod: property or field on the source, property or
 * field on the target. Transfer walks the target's members and looks up the same-named member on
 * the source. Strings and byte arrays are assigned directly, and members typed EEditFlag are
 * skipped. Every other pair is recursed into when both values are non-null, with the same
 * direction at every depth. A source whose direct base type is CollectionBase is left uncopied,
 * and any exception ends that level of the walk without being reported.
 */
using System;
using System.Reflection;
using System.Collections;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity
{
    /// <summary>
    /// 2-DataObject間のデータをリフレクションを使用して変換する。
    /// </summary>
    public class CTransferByReflection
    {
        /// <summary>
        /// 列挙体　データコピー方法
        /// </summary>
        public enum CopyMethod
        { 
            /// <summary>
            /// コピー元プロパティ→先プロパティ
            /// </summary>
            PropToProp,
            /// <summary>
            /// コピー元プロパティ→先フィールド
            /// </summary>
            PropToField,
            /// <summary>
            /// コピー元フィールド→先プロパティ
            /// </summary>
            FieldToProp,
            /// <summary>
            /// コピー元フィールド→先フィールド
            /// </summary>
            FieldToField,
            /// <summary>
            /// コピー方法なし
            /// </summary>
            None
        };


        /// <summary>
        /// プロパティまたはフィールドの値を移す
        /// </summary>
        /// <param name="inSource">コピー元のオブジェクト</param>
        /// <param name="outTarget">コピー先オブジェクト</param>
        /// <param name="ObjCopyMethod">内容を移す方向（プロパティ-プロパティ、プロパティ-フィールドなど）</param>
        public static void Transfer(Object inSource, ref Object outTarget, CopyMethod ObjCopyMethod)
        {
            PropertyInfo _sourceProp = null;
            FieldInfo[] _flds;
            PropertyInfo[] _props;
            FieldInfo _sourceFld = null;
            // Both GetType calls sit outside the try, so a null source or target throws
            // NullReferenceException to the caller instead of being swallowed by the catch below.
            Type _targetType = outTarget.GetType();
            Type _sourceType = inSource.GetType();

            // The try ends in an empty catch, so an exception stops the loop of this call at that
            // member and keeps what was already written. Examples are a failed conversion, an
            // ambiguous name or a getter that throws. Because every nested Transfer has its own
            // catch, a failure deep in a member only stops that nested call, and the caller's loop
            // goes on with its next member.
            try
            {
                // The four branches differ only in which member kind is enumerated on the target
                // and which is looked up on the source; None matches no branch, so the call
                // returns having copied nothing.
                if (ObjCopyMethod.Equals(CopyMethod.PropToProp))
                {
                    _props = _targetType.GetProperties();
                    // Only the source's immediate base type is compared, and only by its simple
                    // name, so a class that reaches CollectionBase through an intermediate class
                    // is still walked member by member.
                    if (_sourceType.BaseType.Name.Equals("CollectionBase"))
                    {
                        return;
                    }
                    foreach (PropertyInfo _prop in _props)
                    {
                        // A target property must be readable as well as writable, because the
                        // recursive case below reads its current value before filling it.
                        if (_prop.CanRead && _prop.CanWrite)
                        {
                            //名前の一致するプロパティを取得する
                            _sourceProp = _sourceType.GetProperty(_prop.Name);
                            // The source property is matched by name alone, whatever its type, so
                            // a source int with the same name as a target string property still
                            // goes through the string branch.
                            if (_sourceProp != null)
                            {
                                // Types are recognised by simple name here, so this branch is
                                // taken for any property type whose Name is String.
                                if (_prop.PropertyType.Name.Equals("String"))
                                {
                                    //コンポーネントにストリングを設定可能だと、nullを返して上書きされることがある
                                    //nullの時は空文字に変換する
                                    String _strValue = Convert.ToString(_sourceProp.GetValue(inSource, null));
                                    // Convert.ToString turns a non-string source into text before
                                    // storing it, for example a source value of 12 is stored as
                                    // "12".
                                    _prop.SetValue(outTarget, _strValue, null);
                                }
                                else if ("System.Byte[]".Equals(_prop.GetMethod.ReturnType.FullName))
                                {
                                    //2次元配列はコピースキップ
                                    Object _strValue = _sourceProp.GetValue(inSource, null);
                                    // A null source array leaves the target property's current
                                    // array in place.
                                    if (_strValue != null)
                                    {
                                        _prop.SetValue(outTarget, _strValue, null);
                                    }
                                }
                                else if (!_prop.PropertyType.Name.Equals("EEditFlag"))
                                {
                                    Object _pSourceVal;
                                    Object _pTargetVal;
                                    _pSourceVal = _sourceProp.GetValue(inSource, null);
                                    _pTargetVal = _prop.GetValue(outTarget, null);
                                    // A null target member is never created here, so a nested
                                    // object reaches the target only if the target already holds
                                    // an instance for it.
                                    if (_pSourceVal != null && _pTargetVal != null)
                                    {
                                        // The nested target object is filled in place: Transfer
                                        // never reassigns outTarget, so passing it by ref does not
                                        // replace the member's value.
                                        Transfer(_pSourceVal, ref _pTargetVal, ObjCopyMethod);
                                    }
                                }
                            }
                        }
                    }
                }
                //プロパティからフィールド
                else if (ObjCopyMethod.Equals(CopyMethod.PropToField))
                {
                    //フィールドの取得
                    _flds = outTarget.GetType().GetFields();
                    // GetFields with no flags returns public static fields as well as public
                    // instance fields, so static fields of the target are matched by name too.
                    if (_sourceType.BaseType.Name.Equals("CollectionBase"))
                    {
                        return;
                    }

                    foreach (FieldInfo _field in _flds)
                    {
                        //名前の一致するプロパティを取得する
                        _sourceProp = _sourceType.GetProperty(_field.Name);
                        if (_sourceProp != null)
                        {
                            if (_field.FieldType.Name.Equals("String"))
                            {
                                //コンポーネントにストリングを設定可能だと、nullを返して上書きされることがある
                                Object _strValue = _sourceProp.GetValue(inSource);
                                FieldInfo _pTargetField = outTarget.GetType().GetField(_field.Name);
                                if( _pTargetField != null)
                                {
                                    // Nullable.GetUnderlyingType gives int for an int? field and
                                    // null for any other type, in which case the field's own type
                                    // is used; for a string field _t is simply String.
                                    Type _t = Nullable.GetUnderlyingType(_pTargetField.FieldType) ?? _pTargetField.FieldType;
                                    // Unlike the property-to-property path, a null source value is
                                    // stored as null here. A non-null value goes through
                                    // Convert.ChangeType, so a source 12 becomes "12". A value
                                    // ChangeType cannot convert throws and ends this level of the
                                    // transfer in the catch.
                                    object _safeStrValue = (_strValue == null) ? null : Convert.ChangeType(_strValue, _t);
                                    _pTargetField.SetValue(outTarget, _safeStrValue);
                                }
                            }
                            else if ("System.Byte[]".Equals(_field.FieldType.FullName))
                            {
                                //2次元配列はコピースキップ
                                Object _strValue = _sourceProp.GetValue(inSource);
                                FieldInfo _pTargetField = outTarget.GetType().GetField(_field.Name);
                                // A null source value leaves the target field untouched; otherwise
                                // the value is converted to the field's type as in the string
                                // branch and stored.
                                if (_strValue != null)
                                {
                                    Type _t = Nullable.GetUnderlyingType(_pTargetField.FieldType) ?? _pTargetField.FieldType;
                                    object _safeStrValue = (_strValue == null) ? null : Convert.ChangeType(_strValue, _t);
                                    _pTargetField.SetValue(outTarget, _safeStrValue);
                                }
                            }
                            else if (!_field.FieldType.Name.Equals("EEditFlag"))
                            {
                                Object _pSourceVal;
                                Object _pTargetVal;
                                _pSourceVal = _sourceProp.GetValue(inSource);
                                _pTargetVal = outTarget.GetType().GetField(_field.Name).GetValue(outTarget);
                                // As in the property-to-property path, the recursion runs only
                                // when both the source and target values are non-null.
                                if (_pSourceVal != null && _pTargetVal != null)
                                {
                                    Transfer(_pSourceVal, ref _pTargetVal, ObjCopyMethod);
                                }
                            }
                        }
                    }
                }
                //フィールドからプロパティ
                else if (ObjCopyMethod.Equals(CopyMethod.FieldToProp))
                {
                    // Each readable and writable target property is matched to a public field of
                    // the same name on the source.
                    _props = _targetType.GetProperties();
                    if (_sourceType.BaseType.Name.Equals("CollectionBase"))
                    {
                        return;
                    }

                    foreach (PropertyInfo _prop in _props)
                    {
                        //名前の一致するフィールドを取得する
                        if (_prop.CanRead && _prop.CanWrite)
                        {
                            _sourceFld = _sourceType.GetField(_prop.Name);
                            if (_sourceFld != null)
                            {
                                if (_prop.PropertyType.Name.Equals("String"))
                                {
                                    //コンポーネントにストリングを設定可能だと、nullを返して上書きされることがある
                                    Object _strValue = _sourceFld.GetValue(inSource);
                                    // No conversion happens in this mode: the field value is
                                    // handed to SetValue as it is. A null stays null, and a value
                                    // that is not a string makes SetValue throw, which stops this
                                    // level through the catch.
                                    _prop.SetValue(outTarget, _strValue, null);
                                }
                                else if ("System.Byte[]".Equals(_prop.GetMethod.ReturnType.FullName))
                                {
                                    //2次元配列はコピースキップ
                                    Object _strValue = _sourceFld.GetValue(inSource);
                                    // A null source field leaves the target property's array as it
                                    // was.
                                    if (_strValue != null)
                                    {
                                        _prop.SetValue(outTarget, _strValue, null);
                                    }
                                }
                                else if (!_prop.PropertyType.Name.Equals("EEditFlag"))
                                {
                                    Object _pSourceVal;
                                    Object _pTargetVal;
                                    _pSourceVal = _sourceFld.GetValue(inSource);
                                    // The target property is looked up by the source field's name,
                                    // which equals the target property's name, then recursed into
                                    // only when both values are non-null.
                                    _pTargetVal = outTarget.GetType().GetProperty(_sourceFld.Name).GetValue(outTarget);
                                    if (_pSourceVal != null && _pTargetVal != null)
                                    {
                                        Transfer(_pSourceVal, ref _pTargetVal, ObjCopyMethod);
                                    }
                                }
                            }
                        }
                    }
                }
                //フィールドからフィールド
                else if (ObjCopyMethod.Equals(CopyMethod.FieldToField))
                {
                    // Instance fields only: constants such as Int32.MaxValue would otherwise recurse without end.
                    _flds = outTarget.GetType().GetFields(BindingFlags.Public | BindingFlags.Instance);
                    if (_sourceType.BaseType.Name.Equals("CollectionBase"))
                    {
                        return;
                    }

                    foreach (FieldInfo _field in _flds)
                    {
                        //名前の一致するフィールドを取得する
                        _sourceFld = _sourceType.GetField(_field.Name);
                        // The source lookup is not limited by binding flags, so a target instance
                        // field can be paired with a public static source field of the same name.
                        if (_sourceFld != null)
                        {
                            if (_field.FieldType.Name.Equals("String"))
                            {
                                //コンポーネントにストリングを設定可能だと、nullを返して上書きされることがある
                                Object _strValue = _sourceFld.GetValue(inSource);
                                FieldInfo _pTargetField = outTarget.GetType().GetField(_field.Name);
                                if (_pTargetField != null)
                                {
                                    Type _t = Nullable.GetUnderlyingType(_pTargetField.FieldType) ?? _pTargetField.FieldType;
                                    // The conversion rule is the same as in the property-to-field
                                    // path: null is stored as null, and anything else is converted
                                    // with ChangeType to the target field's type.
                                    object _safeStrValue = (_strValue == null) ? null : Convert.ChangeType(_strValue, _t);
                                    _pTargetField.SetValue(outTarget, _safeStrValue);
                                }
                            }
                            else if ("System.Byte[]".Equals(_field.FieldType.FullName))
                            {
                                //2次元配列はコピースキップ
                                Object _strValue = _sourceFld.GetValue(inSource);
                                FieldInfo _pTargetField = outTarget.GetType().GetField(_field.Name);
                                // A null source array leaves the target field's current array in
                                // place.
                                if (_strValue != null)
                                {
                                    Type _t = Nullable.GetUnderlyingType(_pTargetField.FieldType) ?? _pTargetField.FieldType;
                                    object _safeStrValue = (_strValue == null) ? null : Convert.ChangeType(_strValue, _t);
                                    _pTargetField.SetValue(outTarget, _safeStrValue);
                                }
                            }
                            //フィールドにEEditFlagが入っている
                            else if (!_field.FieldType.Name.Equals("EEditFlag"))
                            {
                                Object _pSourceVal;
                                Object _pTargetVal;
                                // This is the same rule as the string branch: the source's
                                // own FieldInfo is used to read the source object.
                                _pSourceVal = _sourceFld.GetValue(inSource);
                                _pTargetVal = outTarget.GetType().GetField(_field.Name).GetValue(outTarget);
                                if (_pSourceVal != null && _pTargetVal != null)
                                {
                                    Transfer(_pSourceVal, ref _pTargetVal, ObjCopyMethod);
                                }
                            }
                        }
                    }
                }
            }
            //2018/11/06 旧：catchされた例外をスルーしていたので修正したかったが、
            //DataObjectV23usingDataConvertV23.GroupRegistration.CConversionPlan.CGroupPattern.AddGroupDestsの処理でエラーが発生している。
            //catch文を生成すると、処理が続いて例外が発生する問題がある。
            catch (Exception)
            {
            }
        }
    }
}
