// A thin forward: the V30 to V50 conversion stands whole in the Visual Basic part DataConvertV50
// (053), with the same DataObject types; this class takes its members by inheritance.
namespace DRADEVIO.bt.psa.v4.DataConvertV719.UnityToUnity.V30toV50
{
    /// <summary>
    /// Forwards to the DataConvertV50 class of the same name.
    /// </summary>
    public class CConvertDevice : DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV50.CConvertDevice
    {
    }
}
