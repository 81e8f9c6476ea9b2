' Converts V42 group abbreviation entries, singly or as a collection, into new V421 group entries.
' Each item starts from SetDefault(True); then its name, group number, send group, model and
' ReferLicence are copied, its member abbreviation numbers are copied into a new list, and its
' EditFlag is mapped through GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address

Namespace V42toV421.Address
    Public Class CGroupAbbr
        '<<< 2014/01/14 対象機番:COW_BT_SHS_44139 ARC#10164 AddressDeleteProc
        ''' <summary>
        ''' 旧アドレスオブジェクトをV421アドレスオブジェクトに変換する
        ''' アドレスコレクション用
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV42.Device.Address.CGroupAbbrCollection) As DataObjectV421.Device.Address.CGroupAbbrCollection


            'return
            Dim abbrList As New DataObjectV421.Device.Address.CGroupAbbrCollection

            '変換開始
            For Each source As DataObjectV42.Device.Address.CGroupAbbr In sourceList

                ' Each item is converted on its own, in source order; an empty sourceList gives an
                ' empty collection.
                abbrList.Add( _
                    Convert(source) _
                )

            Next

            Return abbrList
        End Function

        ''' <summary>
        ''' V42からV421のバージョンアップ対応
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV42.Device.Address.CGroupAbbr) As DataObjectV421.Device.Address.CGroupAbbr

            '戻り値
            Dim abbr As New DataObjectV421.Device.Address.CGroupAbbr

            'デフォルトの値を設定
            abbr.SetDefault(True)

            '継承項目移行
            abbr.GroupAbbrNo = source.GroupAbbrNo
            abbr.Name = source.Name
            abbr.SendGroup = source.SendGroup

            'コレクション処理
            abbr.AbbrNoList = New DataObjectV421.Device.Address.Parameter.CAbbrNoList
            ' AbbrNoList is rebuilt as a new list filled one string at a time, so the result never
            ' shares the V42 list object. Duplicates and order are kept as they are in the source.
            For Each s As String In source.AbbrNoList
                abbr.AbbrNoList.Add(s)
            Next


            '機種情報設定
            abbr.Model = source.Model

            '参照SCF情報
            abbr.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            ' All three ReferLicence values are copied from the source, unlike CAbbr.ConvertItem,
            ' which forces fixed values for two of them.
            abbr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            abbr.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence


            'EditFlag設定
            abbr.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return abbr

        End Function
        '>>> 2014/01/14 対象機番:COW_BT_SHS_44139 ARC#10164 AddressDeleteProc

    End Class
End Namespace
