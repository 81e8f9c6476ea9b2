' Maps V51 group-dial records onto new V54 objects. The collection overload walks the source in
' order and hands each item to the single-item overload, then adds the result. The single-item
' overload starts from a defaulted V54 object and copies the number, name, send group,
' abbreviated-number list, model and reference licence into it. It translates the edit flag last.
' No V51 object is modified or stored in the result.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address
Imports V54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address
Imports Conv = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V51toV54.Common

Namespace V51toV54.Address
    ''' <summary>
    ''' Converts V51 group dials into V54 ones field by field, keeping each record's edit state.
    ''' </summary>
    Public Class CGroupAbbr

        ''' <summary>
        ''' 短縮No[6154]の単数オブジェクト用
        ''' </summary>
        ''' <param name="sourceList">, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CEmailTextノンソートコレクション(V51 CGroupAbbrCollection)</param>
        ''' <returns>ソートコレクション(V54 CGroupAbbrCollection)</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CGroupAbbrCollection

            Dim retCollection As New DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CGroupAbbrCollection

            For Each itemAddress As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CGroupAbbr In sourceList
                retCollection.Add(Convert(itemAddress))
            Next

            Return retCollection
        End Function

        ''' <summary>
        ''' 短縮No[6154]の単数オブジェクト用
        ''' </summary>
        ''' <param name="source">コレクションに配置するメールデータ(V51 CGroupAbbr)</param>
        ''' <returns>コレクションに配置するメールデータ(V54 CGroupAbbr)</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CGroupAbbr

            Dim dest As New V54.CGroupAbbr
            ' Defaults are applied before any copy, so every field set below overwrites them, and
            ' anything not copied keeps the value SetDefault gave it.
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new list is built and filled string by string, so the V54 record holds the same
            ' numbers in the same order without holding the V51 list object.
            dest.AbbrNoList = New V54.Parameter.CAbbrNoList

            For Each itemAbbrNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(itemAbbrNo)
            Next
            dest.Model = source.Model
            '■参照許可級
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo 'eleminums(1bit)タイプ　15
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel     '参照可能レベル 002:level2
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence 'level選択

            'EditFlag：DataObjectのCoomonプロパティを使用
            dest.EditFlag = Conv.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
End Namespace
