Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address

Namespace V42toV40.Address
    ''' <summary>
    ''' ユニファイド WebUI 
    '''   プログラムキー(AKMA).
    '''   機能名称:アドレス帳 
    '''   @機能ｾﾞｾｾﾞ？
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	修正履歴	:	2010/06/02	（AKMO TIFF対応 )
    '''   	新規目的	    	:	新規作成
    '''     修正履歴	:	AKMA CRV対応
    ''' </history>
    Public Class CProgramKey

        'ProgramKeyはdataEntityを操作することがない
        'v4.0はv5.0と1階層異なるので例外的にここに実装した

#Region "Public Methods"

        ''' <summary>(AKMO TIFF仕様)CollectionをConvertする処理</summary>
        ''' <remarks>AKMO CRV対応</remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV42.Device.Address.CProgramKeyCollection) As CProgramKeyCollection
            ' The unqualified return type resolves through the Imports to the V40
            ' CProgramKeyCollection. Without that Imports line it will not compile.
            Return DataConvertV42.UnityToUnity.V42toV40.Address.CProgramKey.Convert(sourceList)
        End Function

#End Region

#Region "ConvertItem"

        ''' <summary>(AKMO TIFF仕様)CollectionをConvertする処理</summary>
        ''' <remarks>AKMO CRV対応</remarks>
        Public Shared Function Convert(ByVal source As DataObjectV42.Device.Address.CProgramKey) As DataObjectV40.Device.Address.CProgramKey
            ' This overload handles a single key. The full qualification keeps it from calling
            ' this class's own Convert.
            Return DataConvertV42.UnityToUnity.V42toV40.Address.CProgramKey.Convert(source)
        End Function


#End Region

    End Class
End Namespace
