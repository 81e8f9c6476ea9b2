' Internal enumerations used only inside this assembly. They cover item identifiers for the import
' item check form, send modes for abbreviated entries, per-field validation error codes and
' file-operation error codes. No member has an explicit value, so each one's number depends only
' on its position in the list.
Namespace Constant

    ''' -----------------------------------------------------------------------------
    ''' Project	 : Common_Import_DLL
    ''' Class	 : FFixed
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''  標準定値クラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' 	2005/7/22	Created
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Friend Class FFixed

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''  Import項目チェックフォームの項目（EItems）
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2005/7/21	Created
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Friend Enum EItems
            ''' <summary>
            ''' Members take implicit values counting from 0 in declaration order, so ABBR_NAME is
            ''' 0, ABBR_IFAX is 3 and TRACK_INFO is 6.
            ''' </summary>
            ABBR_NAME
            ABBR_EMAIL
            ABBR_FAX
            ABBR_IFAX
            TRACK_NAME
            TRACK_PASSWORD
            TRACK_INFO
            '機能別追加 UserID連携 2015/01/26 START
            USER_NAME
            ''' <summary>
            ''' The count continues from USER_NAME at 7, so USER_PASSWORD is 8, USER_EMAIL 9 and
            ''' USER_TRACK 10. Inserting a member anywhere above shifts every later number.
            ''' </summary>
            USER_PASSWORD
            USER_EMAIL
            USER_TRACK
            '機能別追加 UserID連携 2015/01/26 END



        End Enum


        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''   短縮インポライン　SendModeの設定項目(EAbbrSendMode)
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Friend Enum EAbbrSendMode
            ''' <summary>
            ''' Implicit numbering gives EMAIL 0, FAX 1 and IFAX 2. The trailing notes have no
            ''' effect on these values.
            ''' </summary>
            EMAIL       ''2005/07/31 カテゴリー削除
            FAX
            IFAX        ''2005/08/06 カテゴリー名変換
        End Enum

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''  エラー種類　EError（EError）
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	2005/7/7	Created
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Friend Enum EChkErrorCode
            ''' <summary>
            ''' Codes are numbered from NONE at 0, so NECESSARY is 1, RANGE 8 and IP_FORMAT 9. NONE
            ''' is also what an unassigned variable of this type holds.
            ''' </summary>
            NONE                        ' 0
            NECESSARY                   ' 必須チェック
            MAX_LENGTH                  ' 桁数上限チェック
            ALPHABET_OR_NUM             ' 英数字入力チェック
            ASCII                       ' ASCII文字入力チェック
            YEN_ZERO                    ' 先頭が「¥0」チェック
            PROHIBITION                 ' 禁則文字チェック
            NUMERIC                     ' 数字入力チェック
            RANGE                       ' 範囲チェック
            IP_FORMAT                   ' IPフォーマットチェック
        End Enum


        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''  ファイル操作時のエラー種類　EError（EFileError）
        ''' </summary>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Friend Enum EFileErrorCode
            ''' <summary>
            ''' Implicit numbering gives NONE 0, FILE_USE 1 and OTHER 2, which agrees with the
            ''' trailing notes. Adding a member before OTHER would break that agreement.
            ''' </summary>
            NONE        '0
            FILE_USE    '1
            OTHER       '2
        End Enum

    End Class

End Namespace
