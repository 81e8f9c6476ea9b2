' Converts V55 user data (user collections, single users, per-user authentication settings, and
' type and size counters) to the V20 object model. Each method chains m_NV (V55 to V30), klst (V30
' to V23) and ksdy (V23 to V20), feeding each stage's output into the next. Where a method takes
' the application option object, only the first stage receives it, and the later stages never see
' it. Destinations go only to the final stage, and no state is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports m_NV = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV30.UserAuth

Imports kcmn = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity
Imports klst = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV23.UserAuth
Imports ksdy = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth


Namespace V55toV20.UserAuth

  ''' <summary>
  '''     A. CUser () => V20
  '''         1. CUser => v20 OK
  '''         2. UserInfo => v20 OK
  '''         3. AuthUserSetting => V20 OK
  ''' </summary>
Public Class CUser

#Region "convert CUserInfo Collection"


  ''' <summary>
  ''' A. Copy CListUserInfo To CListUserInfo : Create CListUserInfo with list UserInfo
  ''' </summary>
  Public Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection
    ' oAppOption is used only by the V55-to-V30 step; the V30 and V23 collections in between are
    ' built from whatever that step returns.
    Dim o As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = klst.CUser.CreateCollection(m_NV.CUser.CreateCollection(sourceList, oAppOption))
    Return ksdy.CUser.CreateCollection(o)
  End Function ' CreateCollection

  ''' <summary>
  ''' B. Copy CListUserInfo To CListUserInfo : Add List
  ''' </summary>
  Public Shared Function MoveCollection(ByVal sourceList As CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
    ' The first two stages use CreateCollection even here, because appending happens only in the
    ' final step.
    Dim o As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = klst.CUser.CreateCollection(m_NV.CUser.CreateCollection(sourceList, oAppOption))
    ' ksdy.CUser.MoveCollection adds the V23 entries to the caller's destList from intStartIndex,
    ' and its integer result is passed back as is.
    Return ksdy.CUser.MoveCollection(o, destList, intStartIndex)
  End Function ' MoveCollection    

#End Region 'convert CUserInfo Collection

#Region "convert CUserInfo Item"
  ''' <summary>
  ''' A. Convert => v20
  ''' </summary>
  Public Shared Function ConvertItem(ByVal source As CUserInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfo
    ' Here dest is ByVal, so a replacement made by the final stage reaches the caller only through
    ' the return value. The inner stages receive Nothing and oAppOption goes only to the first.
    Dim o As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo = klst.CUser.ConvertItem(m_NV.CUser.ConvertItem(source, Nothing, oAppOption), Nothing)
    Return ksdy.CUser.ConvertItem(o, dest)
  End Function ' ConvertItem

#End Region 'convert CUserInfo Item

#Region "convert AuthUserSetting"

  ''' <summary>
  ''' A. Convert => v20: ConvertAuthUserSetting
  ''' </summary>
  Public Shared Function ConvertAuthUserSetting(ByVal source As Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting
    ' Here dest is ByRef and is passed only to the last stage, while oAppOption is passed only to
    ' the first.
    Dim o As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting = klst.CUser.ConvertAuthUserSetting(m_NV.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption), Nothing)
    Return ksdy.CUser.ConvertAuthUserSetting(o, dest)
  End Function ' ConvertAuthUserSetting    

#End Region 'convert AuthUserSetting    

#Region "convert CTypeCounter: @conv420"
  ''' <summary>
  ''' A. Convert ConvertTypeCounter v20 @conv420
  ''' </summary>
  Public Shared Function ConvertTypeCounter(ByVal source As Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
    ' Takes the same Parameter.CTypeCounter type as CTrack.ConvertTypeCounter, but each stage runs
    ' through the CUser converters rather than the CTrack ones.
    Dim o As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = klst.CUser.ConvertTypeCounter(m_NV.CUser.ConvertTypeCounter(source, Nothing), Nothing)
    Return ksdy.CUser.ConvertTypeCounter(o, dest)
  End Function ' ConvertTypeCounter

#End Region 'convert CTypeCounter

#Region "ConvertSizeCounter"
  ''' <summary>
  ''' A. Convert ConvertSizeCounter v20
  ''' </summary>
  Public Shared Function ConvertSizeCounter(ByVal source As Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
    ' Mirrors ConvertTypeCounter above: it uses the CUser converters at every stage and sends dest
    ' only to the V23-to-V20 step.
    Dim o As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = klst.CUser.ConvertSizeCounter(m_NV.CUser.ConvertSizeCounter(source, Nothing), Nothing)
    Return ksdy.CUser.ConvertSizeCounter(o, dest)
  End Function ' ConvertSizeCounter

#End Region 'ConvertSizeCounter

End Class ' CUser

End Namespace
