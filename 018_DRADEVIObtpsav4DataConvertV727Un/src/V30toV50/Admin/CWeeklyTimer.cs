// A thin forward: the V30 to V50 conversion stands whole in the Visual Basic part DataConvertV50
// (053), with the same DataObject types; this class takes its members by inheritance.
namespace DRADEVIO.bt.psa.v4.DataConvertV727.UnityToUnity.V30toV50.Admin
{
    /// <summary>
    /// Forwards to the DataConvertV50 class of the same name.
    /// </summary>
    public class CWeeklyTimer : DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV50.Admin.CWeeklyTimer
    {
    }
}
