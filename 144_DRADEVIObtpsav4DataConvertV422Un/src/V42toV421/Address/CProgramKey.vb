' Converts V42 program key entries, singly or as a collection, into V421 program keys. The
' single-item Convert creates a new object, applies SetDefault(True), copies members with
' CTransferByReflection.Transfer and then maps EditFlag through GetEditFlag.
Namespace V42toV421.Address
    Public Class CProgramKey
        '<<< 2014/01/14 対象機番:COW_BT_SHS_44139 ARC#10164 AddressDeleteProc
        ''' <summary>
        ''' 旧プログラムキーオブジェクトをV421プログラムキーオブジェクトに変換する
        ''' プログラムキーコレクション用
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV42.Device.Address.CProgramKeyCollection) As DataObjectV421.Device.Address.CProgramKeyCollection


            'return
            Dim pKeyList As New DataObjectV421.Device.Address.CProgramKeyCollection

            '変換処理
            For Each source As DataObjectV42.Device.Address.CProgramKey In sourceList

                ' Each item is converted by the CProgramKey class under
                ' DataConvertV421.UnityToUnity, named in full, rather than by an unqualified call
                ' to the overload below.
                pKeyList.Add( _
                    DataConvertV421.UnityToUnity.V42toV421.Address.CProgramKey.Convert(source) _
                )

            Next

            Return pKeyList
        End Function


        ''' <summary>
        ''' V42形式のプログラムキーオブジェクトからV421形式のプログラムキーオブジェクトに変換する
        ''' </summary>
        ''' <param name="source">コピー元プログラムキー</param>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV42.Device.Address.CProgramKey) As DataObjectV421.Device.Address.CProgramKey

            '戻り値
            Dim pkey As New DataObjectV421.Device.Address.CProgramKey

            'デフォルトの値を設定
            pkey.SetDefault(True)

            Dim dest As Object = pkey
            ' Transfer fills the defaulted object. The EditFlag is mapped after it, so the
            ' converted flag replaces any flag value Transfer copied.
            CTransferByReflection.Transfer(source, dest)

            'EditFlag設定
            pkey.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return pkey
        End Function
        '>>> 2014/01/14 対象機番:COW_BT_SHS_44139 ARC#10164 AddressDeleteProc
    End Class

End Namespace
