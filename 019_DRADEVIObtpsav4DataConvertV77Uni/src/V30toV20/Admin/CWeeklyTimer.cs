/*
 * Converts V30 weekly-timer settings, their setting lists, lunch times and overtimes to V20 by way
 * of V23. Each item method first runs the V30toV23 converter, then makes sure dest is not null,
 * then hands the V23 result and dest to the V23toV20 converter. The list method just chains the
 * two list converters. In this file the alias V20 names the V23toV20 Admin converter namespace,
 * not the v2 root, so V20.CWeeklyTimer is the second-stage converter.
 */
namespace DRADEVIO.bt.psa.v4.DataConvertV77.UnityToUnity.V30toV20.Admin
{
  using DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent;
  using DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter;
  using DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent;
  using DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter;
  using V2 = DRADEVIO.bt.psa.v2;
  using V3 = DRADEVIO.bt.psa.v3;
  using V4 = DRADEVIO.bt.psa.v4;
  using V20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin;

  /// <summary>
  /// CWeeklyTimerのV30toV20のデータ変換クラス
  /// </summary>
  public class CWeeklyTimer
  {
    /// <summary>
    /// V30toV20に変換
    /// </summary>
    /// <param name="source">変換元のデータ</param>
    /// <param name="dest">変換後のデータ</param>
    /// <returns>変換後EWBデータ</returns>
    public static V2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem(
        V3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer source,
        ref V2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer dest)
    {
      // temp only fills the first stage's ref parameter; that stage's return value, kept in wRet,
      // is what gets converted on.
      V2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer temp = null;

      var wRet = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(source, ref temp);

      // A null dest is replaced with a new V20 timer before the second stage, so the V23toV20
      // converter always receives an object; an existing dest is reused.
      if(dest == null)
      {
        dest = new V2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer();
      }

      // Because dest is passed by ref, the second stage can still swap it for another object; the
      // returned timer is that stage's result.
      return V20.CWeeklyTimer.ConvertItem(
        wRet,
        ref dest);
    }

    /// <summary>
    /// V30toV20に変換
    /// </summary>
    /// <param name="sourceList">変換元のデータ</param>
    /// <returns>変換後のデータ</returns>
    public static V2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList(
        V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection sourceList)
    {
      // The V30 list becomes a V23 list, which the second stage turns into the V20 collection.
      return V20.CWeeklyTimer.ConvertList(
          DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(
          sourceList));
    }

    /// <summary>
    /// V30toV20に変換
    /// </summary>
    /// <param name="source">変換元のデータ</param>
    /// <param name="dest">変換後のデータ</param>
    /// <returns>変換後EWBデータ</returns>
    public static V2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime(
        V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime source,
        ref V2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime dest)
    {
      V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime temp = null;

      var wRet = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, ref temp);

      // Lunch times get the same null guard as the timer, so the second stage never sees a null
      // dest.
      if (dest == null)
      {
        dest = new V2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime();
      }

      return V20.CWeeklyTimer.ConvertLunchTime(
        wRet,
        ref dest);
    }

    /// <summary>
    /// V30toV20に変換
    /// </summary>
    /// <param name="source">変換元のデータ</param>
    /// <param name="dest">変換後のデータ</param>
    /// <returns>変換後EWBデータ</returns>
    public static V2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime(
        V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime source,
        ref V2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime dest)
    {
      V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime temp = null;

      var wRet = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(source, ref temp);

      // Overtimes follow the same three steps: convert to V23, create dest if it is null, then
      // convert to V20.
      if (dest == null)
      {
        dest = new V2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime();
      }

      return V20.CWeeklyTimer.ConvertOverTime(
        wRet,
        ref dest);
    }
  }
}
