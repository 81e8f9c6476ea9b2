/*
 * Converts V79 user authentication records into V30 ones. CreateCollection builds a new V30 list,
 * while MoveCollection writes source users into selected slots of an existing V30 list. Both go
 * through ConvertItem, which gets the user settings from ConvertAuthUserSetting, rebuilds the
 * counters with ConvertTypeCounter and ConvertSizeCounter, and maps the edit flag with
 * CCommon.GetEditFlag. The CAppOption passed along decides how BlackOnly function permissions
 * become V30 booleans.
 */
using System;
using DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption;
using DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV30.Common;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth;
using DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter;

namespace DRADEVIO.bt.psa.v4.DataConvertV79.UnityToUnity.V79toV30.UserAuth
{
    public class CUser
    {
        #region "Methods"
        public static CUserInfoCollection CreateCollection( DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfoCollection sourceList, CAppOption oAppOption)
        {
            CUserInfoCollection _UserInfoCollectionFromSource = new CUserInfoCollection(); 

            foreach (DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfo item in sourceList)
            {
                // Passing null makes ConvertItem create a new V30 user for each item; a null
                // source item adds a null entry, because ConvertItem returns null for it.
                _UserInfoCollectionFromSource.Add(ConvertItem(item, null, oAppOption));
            }

            return _UserInfoCollectionFromSource; 
        }

        /// <summary>
        /// Returns how many source users were written into destList; the list object is not
        /// replaced, and the chosen entries are updated in place.
        /// </summary>
        public static int MoveCollection( DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfoCollection sourceList, 
                                          ref CUserInfoCollection destList, 
                                          int intStartIndex, CAppOption oAppOption)
        {
            // Holds the indexes of destList entries, in ascending order, whose edit flag is
            // Modified or Registered; these are the only slots that get written.
            int[] _ExceptOperationIndexList = null;


            // Counts the slots recorded so far, which also equals the length of
            // _ExceptOperationIndexList.
            int _NumOfExceptOperation = 0;

            // Counts the source users written so far, which is also the position in
            // _ExceptOperationIndexList of the next slot to fill.
            int _NumOfMoveOperation = 0; 
            /*
                '変更した項目のリストを取得する。
                '非変更項目は変更しない。
             */
            CUserInfoCollection _DestListWork = destList; 

            // Nothing is written and 0 is returned when intStartIndex is past the last index.
            if ( intStartIndex <= _DestListWork.Count - 1 )
            {
                /*
                    '変更不要な項目を処理スキップする。
                 */
               for ( int index = intStartIndex; index <= _DestListWork.Count - 1; index++ )
                {
                    /*
                        '判定
                     */
                    switch ( _DestListWork[index].EditFlag )
                    {
                        // Entries with any other flag, such as Appended or Deleted, are not
                        // recorded, so they are never overwritten.
                        case CEnumDefine.EEditFlag.Modified:
                        case CEnumDefine.EEditFlag.Registered :
                            int[] _NewExceptOperationIndexList = _ExceptOperationIndexList;
                            // The array grows by one for each match: the old array is set aside, a
                            // larger one is allocated, the old entries are copied in and the new
                            // index goes last. For example, flags Deleted, Modified, Appended,
                            // Registered starting at index 0 give the list 1, 3.
                            _ExceptOperationIndexList = new int[_NumOfExceptOperation + 1];
                            if( _NewExceptOperationIndexList != null )
                            {
                                System.Array.Copy(_NewExceptOperationIndexList, _ExceptOperationIndexList, Math.Min((_NumOfExceptOperation + 1), _NewExceptOperationIndexList.Length));
                            }
                            _ExceptOperationIndexList[_NumOfExceptOperation] = index ;
                            _NumOfExceptOperation++; 
                            break;
                            
                    }
                }

                /*
                    '入力データが存在するかチェック
                 */
                if (_NumOfExceptOperation > 0)
                {
                    foreach (DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfo item in sourceList)
                    {
                        // Stops once every recorded slot is filled, so extra source users are
                        // skipped; if there are fewer eligible source users than slots, the
                        // remaining slots keep their old data.
                        if (_NumOfMoveOperation >= _NumOfExceptOperation)
                        {
                            break;
                        }
                        switch (item.EditFlag)
                        {
                            // Only Appended or Registered source users are written, each into the
                            // next slot. With slots 1 and 3 and source flags Registered, Deleted,
                            // Appended, the first user goes to slot 1, the third to slot 3, and 2
                            // is returned.
                            case  DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Appended:
                            case  DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common.CEnumDefine.EEditFlag.Registered:
                                // The return value is ignored because the existing destination
                                // object is filled in place.
                                ConvertItem(item, _DestListWork[_ExceptOperationIndexList[_NumOfMoveOperation]], oAppOption);
                                _NumOfMoveOperation = _NumOfMoveOperation + 1;
                                break;
                            default:                                   
                                break;
                        }
                    }
                }
            }

            return _NumOfMoveOperation; 
        }

        /// <summary>
        /// Returns null for a null source; otherwise fills dest, or a new user when dest is null,
        /// and returns that object.
        /// </summary>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo ConvertItem( DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.CUserInfo source, DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo dest, CAppOption oAppOption)
        {
            if (source == null)
            {
                return null;
            }

            
            if (dest == null)
            {
                dest = new CUserInfo();
            }

            // Starting from null makes ConvertAuthUserSetting create a new settings object, so the
            // user's settings are replaced rather than updated.
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting _Dummy = null; 

            CUserInfo _Dest = dest; 
            _Dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, ref _Dummy, oAppOption);

            // When the source has no counter data, dest's AuthCounter, refer level and refer
            // groups are left as they were.
            if (source.AuthCounter != null)
            {
                // The counter object and each of its lists are new, so any counters dest held
                // before are dropped.
                _Dest.AuthCounter = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthCounter();
                CAuthCounter _Dest_AuthCounter = _Dest.AuthCounter;
                _Dest_AuthCounter.AuthNo = source.AuthCounter.AuthNo;
                _Dest_AuthCounter.UserType = source.AuthCounter.UserType;

                int _Index = 0;
                _Dest_AuthCounter.TotalCounterList = new CTypeCounterCollection(); 

                int _LastIdx = source.AuthCounter.TotalCounterList.Count - 1;

                _Index = 0;
                while (_Index <= _LastIdx)
                {
                    // Reset to null on every pass so each entry gets its own new counter; a
                    // variable kept across passes would make every entry the same object.
                    DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter _TypeCounter = null;
                    _Dest_AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList[_Index], ref _TypeCounter));
                    _Index = (_Index + 1);
                }

                _Dest_AuthCounter.CopyCounterList = new CTypeCounterCollection(); 
                _LastIdx = source.AuthCounter.CopyCounterList.Count - 1;
                for (_Index = 0; _Index <= _LastIdx; _Index++)
                {
                    DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter _TypeCounter = null; 
                    _Dest_AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList[_Index], ref _TypeCounter));
                }

                _Dest_AuthCounter.PrintCounterList = new CTypeCounterCollection(); 
                _LastIdx = source.AuthCounter.PrintCounterList.Count - 1;
                for (_Index = 0; _Index <= _LastIdx; _Index++)
                {
                    DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter _TypeCounter = null; 
                    _Dest_AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList[_Index], ref _TypeCounter));
                }

                _Dest_AuthCounter.ScanFaxCounterList = new CTypeCounterCollection(); 
                _LastIdx = source.AuthCounter.ScanFaxCounterList.Count - 1;
                for (_Index = 0; _Index <= _LastIdx; _Index++)
                {
                    DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter _TypeCounter = null; 
                    _Dest_AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList[_Index], ref _TypeCounter));
                }

                _Dest_AuthCounter.TotalSizeCounterList = new CSizeCounterCollection(); 
                _LastIdx = source.AuthCounter.TotalSizeCounterList.Count - 1;
                for (_Index = 0; _Index <= _LastIdx; _Index++)
                {
                    DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter _SizeCounter = null;
                    _Dest_AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList[_Index], ref _SizeCounter));
                }

                // The refer level is copied here, inside the counter branch, onto the settings
                // just created by ConvertAuthUserSetting.
                CUserReferLevelSetting _LevelSetting = _Dest.AuthUserSetting.ReferLicence.ReferLevelSetting; 
                _LevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel;
                _LevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel;

                CUserReferGroupSetting _UserReferGroupSetting = _Dest.AuthUserSetting.ReferLicence.ReferGroupSetting; 
                // Appends twenty groups numbered "1" to "20" as strings; no refer group data from
                // the source is carried over.
                for (int i_add = 1; i_add <= 20; i_add++)
                {
                    CUserReferLicenceGroup _ReferLicenceGroup = new CUserReferLicenceGroup();
                    _ReferLicenceGroup.ReferGroupNo = i_add.ToString();
                    _UserReferGroupSetting.ReferGroupList.Add(_ReferLicenceGroup);
                }
            }

            _Dest.EditFlag = CCommon.GetEditFlag(source.EditFlag);
            _Dest.IsExecuteCounterClear = source.IsExecuteCounterClear;

            return dest; 
        }

        /// <summary>
        /// Copies the V79 user settings onto dest, creating it if null. It then replaces five
        /// function permissions with values derived from the V79 text fields and forces the print
        /// and send flags on.
        /// </summary>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting ConvertAuthUserSetting( DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CAuthUserSetting source, ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting dest, CAppOption oAppOption)
        {
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting();
            }


            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting _Dest = dest; 
            _Dest.AuthNo = source.AuthNo;
            _Dest.UserType = source.UserType;
            _Dest.Address = source.Address;
            _Dest.UserName = source.UserName;
            _Dest.OverWritePassword = source.OverWritePassword; 
            _Dest.Password = source.Password;
            _Dest.TargetTrackType = source.TargetTrackType;
            _Dest.TrackID = source.TrackID;
            _Dest.TrackName = source.TrackName;
            CTotalPrint _TotalPrint = _Dest.TotalPrint; 
            _TotalPrint.Limit = source.TotalPrint.Limit;
            _TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn;
            CBwPrint _BwPrint = _Dest.BwPrint; 
            _BwPrint.IsLimitOn = source.BwPrint.IsLimitOn;
            _BwPrint.IsPrint = source.BwPrint.IsPrint;
            _BwPrint.Limit = source.BwPrint.Limit;
            CColorPrint _ColorPrint = _Dest.ColorPrint; 
            _ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn;
            _ColorPrint.IsPrint = source.ColorPrint.IsPrint;
            _ColorPrint.Limit = source.ColorPrint.Limit;
            _Dest.ColorSend.IsSend = source.ColorSend.IsSend;
            CFunctionLimit _FunctionLimit = _Dest.FunctionLimit; 
            _FunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint;
            _FunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan;
            _FunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend;
            _FunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy;
            _FunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend;
            // IsEnableBox keeps this copied value; the other five function flags copied above are
            // replaced by the text-based rules below.
            _FunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox; 

            DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CFunctionLimit sourceFunctionLimit = source.FunctionLimit; 
            
            // Each text field maps the same way: "All" gives true, "BlackOnly" gives the value of
            // BulkFunctionConvertBluckOnlyIsTrue, and any other text, including null, gives false.
            // oAppOption is read only in the BlackOnly case, so it may be null when no field holds
            // that text.
            if( sourceFunctionLimit.EnablePrint2 == "BlackOnly" )
            {
                if( oAppOption.BulkFunctionConvertBluckOnlyIsTrue == true )
                {
                    dest.FunctionLimit.IsEnablePrint = true;
                }else{
                    dest.FunctionLimit.IsEnablePrint = false;
                }
            }else if( sourceFunctionLimit.EnablePrint2 == "All" ){
                dest.FunctionLimit.IsEnablePrint = true;
            }else{
                dest.FunctionLimit.IsEnablePrint = false;
            }

            if( sourceFunctionLimit.EnablePrintSend2 == "BlackOnly" )
            { 
                if(oAppOption.BulkFunctionConvertBluckOnlyIsTrue == true )
                {
                    dest.FunctionLimit.IsEnablePrintSend = true;
                }else{
                    dest.FunctionLimit.IsEnablePrintSend = false;
                }
            }else if( sourceFunctionLimit.EnablePrintSend2 == "All" ){
                dest.FunctionLimit.IsEnablePrintSend = true;
            }else{
                dest.FunctionLimit.IsEnablePrintSend = false;
            }

            if(sourceFunctionLimit.EnableCopy2 == "BlackOnly" )
            {
                if(oAppOption.BulkFunctionConvertBluckOnlyIsTrue == true )
                {
                    dest.FunctionLimit.IsEnableCopy = true;
                }else{
                    dest.FunctionLimit.IsEnableCopy = false;
                }
            }else if(sourceFunctionLimit.EnableCopy2 == "All"){
                dest.FunctionLimit.IsEnableCopy = true;
            }else{
                dest.FunctionLimit.IsEnableCopy = false;
            }

            if( sourceFunctionLimit.EnableScan2 == "BlackOnly" )
            {
                if(oAppOption.BulkFunctionConvertBluckOnlyIsTrue == true )
                {
                    dest.FunctionLimit.IsEnableScan = true;
                }else{
                    dest.FunctionLimit.IsEnableScan = false;
                }
            }else if( sourceFunctionLimit.EnableScan2 == "All" ){
                dest.FunctionLimit.IsEnableScan = true;
            }else{
                dest.FunctionLimit.IsEnableScan = false;
            }

            if( sourceFunctionLimit.EnableFaxSend2 == "BlackOnly" )
            {
                if(oAppOption.BulkFunctionConvertBluckOnlyIsTrue == true )
                {
                    dest.FunctionLimit.IsEnableFaxSend = true;
                }else{
                    dest.FunctionLimit.IsEnableFaxSend = false;
                }
            }else if( sourceFunctionLimit.EnableFaxSend2 == "All" ){
                dest.FunctionLimit.IsEnableFaxSend = true;
            }else{
                dest.FunctionLimit.IsEnableFaxSend = false;
            }


            // These overwrite the IsSend and IsPrint values copied above, so the V30 settings
            // always allow colour send, colour print and black-and-white print; limits and limit
            // switches stay as copied.
            dest.ColorSend.IsSend = true;
            dest.ColorPrint.IsPrint = true;
            dest.BwPrint.IsPrint = true;

            
            CUserBoxLimit _UserBoxLimit = _Dest.BoxNumberLimit; 
            _UserBoxLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn;
            _UserBoxLimit.Limit = source.BoxNumberLimit.Limit;
            _UserBoxLimit.LimitOn = source.BoxNumberLimit.LimitOn;
            _UserBoxLimit.LimitValue = source.BoxNumberLimit.LimitValue;
           
            return dest; 
        }

        /// <summary>
        /// Copies the counter type and count into dest, creating it when null; through ref, the
        /// caller's variable receives the new object.
        /// </summary>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter ConvertTypeCounter( DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CTypeCounter source, ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter dest)
        {
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter();
            }

            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter _Dest = dest; 
            _Dest.CounterType = source.CounterType;
            _Dest.Count = source.Count;
            return dest; 
        }

        /// <summary>
        /// Follows the same pattern for a paper-size counter, copying the size code and count.
        /// </summary>
        public static DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter ConvertSizeCounter( DRADEVIO.bt.psa.v4.DataObjectV79.Device.UserAuth.Parameter.CSizeCounter source, ref DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter dest)
        {
            if (dest == null)
            {
                dest = new DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter();
            }
            
            DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter _Dest = dest; 
            _Dest.SizeCode = source.SizeCode;
            _Dest.Count = source.Count;

            return dest; 
        }

        #endregion//method
    }
}
