/*
 * Converts V30 weekly timer settings, their setting collection and the lunch-time and overtime
 * parameters down to V20 by way of V23. The three single-object methods make sure the V20 target
 * exists before the last step, creating a new empty one when the caller passed null. The list
 * method has no target and returns the V23-to-V20 result directly.
 */
using DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject;
using DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23;
using ConvertV2 = DRADEVIO.bt.psa.v2.DataConvertV23;
using DataObjectV3 = DRADEVIO.bt.psa.v3.DataObjectV30;
using DataObjectV4 = DRADEVIO.bt.psa.v4.DataObjectV719;
using ConvertV4 = DRADEVIO.bt.psa.v4.DataConvertV719;

namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV20.Admin
{
  public class CWeeklyTimer
  {
	public static DataObjectV2.Device.AdminSetting.Permanent.CWeeklyTimer ConvertItem( DataObjectV3.Device.AdminSetting.Permanent.CWeeklyTimer source, ref DataObjectV2.Device.AdminSetting.Permanent.CWeeklyTimer dest )
	  {
	  DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer Temp23 = null;
	  // The V23 object is created from the V30 source before dest is checked, so a null dest does
	  // not affect this step.
	  Temp23 = global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem( source, ref Temp23 );

	  // This method replaces only a null dest; an existing object is handed on as is. Because dest
	  // is by ref, the caller sees the new object when one is made.
	  if ( dest == null )
		{
		dest = new DataObjectV2.Device.AdminSetting.Permanent.CWeeklyTimer();
		}

	  return ConvertV2.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem( Temp23, ref dest );

	  }

	public static DataObjectV2.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ConvertList( DataObjectV3.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection sourceList )
	  {
	  DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection Temp23List = null;
	  // No target is checked or created here, so the list comes entirely from the V23-to-V20 step.
	  Temp23List = global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList( sourceList );

	  return ConvertV2.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList( Temp23List );
	  }

	public static DataObjectV2.Device.AdminSetting.Permanent.Parameter.CLunchTime ConvertLunchTime( DataObjectV3.Device.AdminSetting.Permanent.Parameter.CLunchTime source, ref DataObjectV2.Device.AdminSetting.Permanent.Parameter.CLunchTime dest )
	  {
	  DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime Temp23 = null;
	  Temp23 = global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime( source, ref Temp23 );

	  // Same rule as ConvertItem: a null dest becomes a new empty lunch-time object before the V20
	  // step.
	  if ( dest == null )
		{
		dest = new DataObjectV2.Device.AdminSetting.Permanent.Parameter.CLunchTime();
		}

	  return ConvertV2.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime( Temp23, ref dest );
	  }

	public static DataObjectV2.Device.AdminSetting.Permanent.Parameter.COverTime ConvertOverTime( DataObjectV3.Device.AdminSetting.Permanent.Parameter.COverTime source, ref DataObjectV2.Device.AdminSetting.Permanent.Parameter.COverTime dest )
	  {
	  DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime Temp23 = null;
	  Temp23 = global::DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime( source, ref Temp23 );

	  // Overtime follows the same order: convert to V23 first, then default a null dest.
	  if ( dest == null )
		{
		dest = new DataObjectV2.Device.AdminSetting.Permanent.Parameter.COverTime();
		}

	  return  ConvertV2.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime( Temp23, ref dest );
	  }
  }
}
