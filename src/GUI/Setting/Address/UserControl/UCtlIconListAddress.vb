' Maps address-book entries to positions in this control's image list so that callers can show one
' icon per entry. The three Shared GetImageIndex overloads take a short-code entry, a group or a
' program key. Each overload first checks the entry's edit state. It then checks the send mode or
' group type and falls back to index 0, the blank icon, for anything it does not recognise.
' Callers get the ImageList through Items and pass it the returned index. The right picture shows
' only while the images in that list stay in the order of these constants.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common


Namespace GUI.Setting.Address.UserControl
Public Class UCtlIconListAddress
    Inherits System.Windows.Forms.UserControl

    Public Sub New()
        InitializeComponent()
    End Sub

#Region " 定数定義 "
    ''' <summary>
    ''' Each constant is a position in the list returned by Items, so renumbering one or reordering
    ''' the images changes which picture an entry gets.
    ''' </summary>
    Private Const IMAGE_INDEX_NO_ENTRY As Integer = 0   '/* ｲﾒｰｼﾞｲﾝﾃﾞｯｸｽ : 未登録 */
    Private Const IMAGE_INDEX_Box As Integer = 1        '/* ｲﾒｰｼﾞｲﾝﾃﾞｯｸｽ : ボックス */
    Private Const IMAGE_INDEX_Fax As Integer = 2        '/* ｲﾒｰｼﾞｲﾝﾃﾞｯｸｽ : FAX */
    Private Const IMAGE_INDEX_Ftp As Integer = 3        '/* ｲﾒｰｼﾞｲﾝﾃﾞｯｸｽ : ＦＴＰ */
    Private Const IMAGE_INDEX_Ifax As Integer = 4       '/* ｲﾒｰｼﾞｲﾝﾃﾞｯｸｽ : I-FAX */
    Private Const IMAGE_INDEX_Email As Integer = 5      '/* ｲﾒｰｼﾞｲﾝﾃﾞｯｸｽ : eMail */
    Private Const IMAGE_INDEX_Smb As Integer = 6        '/* ｲﾒｰｼﾞｲﾝﾃﾞｯｸｽ : SMB */
    Private Const IMAGE_INDEX_GroupFax As Integer = 7   '/* ｲﾒｰｼﾞｲﾝﾃﾞｯｸｽ : ｸﾞﾙｰﾌﾟ(FAX) */
    Private Const IMAGE_INDEX_GroupScan As Integer = 8  '/* ｲﾒｰｼﾞｲﾝﾃﾞｯｸｽ : ｸﾞﾙｰﾌﾟ(Scan) */
    Private Const IMAGE_INDEX_ProgramFax As Integer = 9 '/* ｲﾒｰｼﾞｲﾝﾃﾞｯｸｽ : ﾌﾟﾛｸﾞﾗﾑ(FAX) */
    Private Const IMAGE_INDEX_ProgramScan As Integer = 10 '/* ｲﾒｰｼﾞｲﾝﾃﾞｯｸｽ : ﾌﾟﾛｸﾞﾗﾑ(Scan) */
    Private Const IMAGE_INDEX_DELETE As Integer = 11    '/* ｲﾒｰｼﾞｲﾝﾃﾞｯｸｽ：Deleted Address, Deleting Address, Data Error Address */
    Private Const IMAGE_INDEX_AbbrSipFax As Integer = 12 '/* ｲﾒｰｼﾞｲﾝﾃﾞｯｸｽ：短縮(SIP FAX) */
    Private Const IMAGE_INDEX_AbbrIPAddressFax As Integer = 13 '/* ｲﾒｰｼﾞｲﾝﾃﾞｯｸｽ：短縮(IP-Address FAX) */
    Private Const IMAGE_INDEX_ProgramSipFax As Integer = 14 '/* ｲﾒｰｼﾞｲﾝﾃﾞｯｸｽ：ﾌﾟﾛｸﾞﾗﾑ(SIP FAX) */
    Private Const IMAGE_INDEX_ProgramIPAddressFax As Integer = 15 '/* ｲﾒｰｼﾞｲﾝﾃﾞｯｸｽ：ﾌﾟﾛｸﾞﾗﾑ(IP-Address FAX) */
#End Region

#Region " Imageｲﾝｽﾀﾝｽ "
    ''' <summary>
    ''' Returns the imgSendMode field itself rather than a copy, because ImageList is a reference
    ''' type; any change a caller makes to it is seen by this control too.
    ''' </summary>
    Public ReadOnly Property Items() As ImageList
        Get
            Return (Me.imgSendMode)
        End Get
    End Property
#End Region

    'Imageｲﾝﾃﾞｯｸｽ
#Region "IMAGE INDEX"
    ''' <summary>
    ''' 未登録
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ImageIndexNoEntry() As Integer
        Get
            ' Lets instance callers get the blank-icon position, 0, without referring to the
            ' private constant.
            Return (IMAGE_INDEX_NO_ENTRY)
        End Get
    End Property
#End Region

#Region " アイコンインデックス取得メソッド "
    ''' <summary>
    ''' 短縮情報よりイメージインデックスを返す
    ''' </summary>
    ''' <param name="objAbbr">対象の短縮情報</param>
    ''' <returns>イメージインデックス</returns>
    ''' <remarks></remarks>
    Public Shared Function GetImageIndex(ByVal objAbbr As CAbbr) As Integer

        ' Starts at 0, the same value as IMAGE_INDEX_NO_ENTRY, although every branch below assigns
        ' its own value.
        Dim nReturn As Integer = 0

        ' There is no Nothing check, so passing Nothing fails with a NullReferenceException as
        ' soon as EditFlag is read.
        With objAbbr
            ' Edit state is checked before send mode, so a deleted entry gets the delete icon
            ' whatever its send mode, and a NonData entry gets the blank icon.
            Select Case .EditFlag
                Case CEnumDefine.EEditFlag.NonData

                    nReturn = IMAGE_INDEX_NO_ENTRY

                Case CEnumDefine.EEditFlag.DeleteData

                    nReturn = IMAGE_INDEX_DELETE

                Case Else

                    ' Only entries that are neither blank nor deleted reach this point. For
                    ' example, an entry whose send mode is FTP returns 3, and one whose send mode
                    ' is SipFax returns 12.
                    Select Case .WhatIsMySendMode
                        Case CEnumDefine.SendModeType.EMAIL

                            nReturn = IMAGE_INDEX_Email

                        Case CEnumDefine.SendModeType.FTP

                            nReturn = IMAGE_INDEX_Ftp

                        Case CEnumDefine.SendModeType.SMB

                            nReturn = IMAGE_INDEX_Smb

                        Case CEnumDefine.SendModeType.FAX

                            nReturn = IMAGE_INDEX_Fax

                        Case CEnumDefine.SendModeType.BOX

                            nReturn = IMAGE_INDEX_Box

                        Case CEnumDefine.SendModeType.IFAX

                            nReturn = IMAGE_INDEX_Ifax

                        Case CEnumDefine.SendModeType.GroupAbbr
                            nReturn = IMAGE_INDEX_NO_ENTRY
                        Case CEnumDefine.SendModeType.GroupAbbr
                            nReturn = IMAGE_INDEX_NO_ENTRY
                        Case CEnumDefine.SendModeType.SipFax
                            nReturn = IMAGE_INDEX_AbbrSipFax
                        Case CEnumDefine.SendModeType.IPAddressFax
                            nReturn = IMAGE_INDEX_AbbrIPAddressFax
                        ' Any send mode not named above gets the blank icon, 0, instead of an
                        ' error, so a new enum value shows up as blank until a case is added for
                        ' it.
                        Case Else
                            nReturn = IMAGE_INDEX_NO_ENTRY


                    End Select

            End Select

        End With

        Return (nReturn)

    End Function

    ''' <summary>
    ''' グループ情報よりイメージインデックスを返す
    ''' </summary>
    ''' <param name="objGroupAbbr">対象のグループ情報</param>
    ''' <returns>イメージインデックス</returns>
    ''' <remarks></remarks>
    Public Shared Function GetImageIndex(ByVal objGroupAbbr As CGroupAbbr) As Integer

        ' Follows the same pattern as the short-code overload, but the second test is on the group
        ' type instead of the send mode.
        Dim nReturn As Integer = 0

        With objGroupAbbr
            ' A deleted group returns 11 whatever its type, the same index the other two overloads
            ' use for deleted entries.
            Select Case .EditFlag
                Case CEnumDefine.EEditFlag.NonData

                    nReturn = IMAGE_INDEX_NO_ENTRY

                Case CEnumDefine.EEditFlag.DeleteData

                    nReturn = IMAGE_INDEX_DELETE

                Case Else

                    ' For example, an active Scan group returns 8, an active Fax group returns 7,
                    ' and any other type returns 0.
                    Select Case .WhatIsMySendGroup
                        Case CEnumDefine.SendGroupType.Fax

                            nReturn = IMAGE_INDEX_GroupFax

                        Case CEnumDefine.SendGroupType.Scan

                            nReturn = IMAGE_INDEX_GroupScan

                        Case Else

                            nReturn = IMAGE_INDEX_NO_ENTRY


                    End Select

            End Select

        End With

        Return (nReturn)

    End Function

    ''' <summary>
    ''' プログラム情報よりイメージインデックスを返す
    ''' </summary>
    ''' <param name="objProgramKey">対象のプログラム情報</param>
    ''' <returns>イメージインデックス</returns>
    ''' <remarks></remarks>
    Public Shared Function GetImageIndex(ByVal objProgramKey As CProgramKey) As Integer

        Dim nReturn As Integer = 0
        With objProgramKey
            ' This overload is named for program keys but, like the group overload, it tests
            ' EditFlag and WhatIsMySendGroup.
            Select Case .EditFlag
                Case CEnumDefine.EEditFlag.NonData

                    nReturn = IMAGE_INDEX_NO_ENTRY

                Case CEnumDefine.EEditFlag.DeleteData

                    nReturn = IMAGE_INDEX_DELETE

                Case Else

                    ' Scan and Fax map to program icons here, unlike the group icons in
                    ' the CGroupAbbr overload.
                    Select Case .WhatIsMySendGroup
                        ' An active Scan program returns 10, and an active Fax program returns 9.
                        ' The SIP and IP-address program positions, 14 and 15, are never returned
                        ' by this switch.
                        Case CEnumDefine.SendGroupType.Scan

                            nReturn = IMAGE_INDEX_ProgramScan

                        Case CEnumDefine.SendGroupType.Fax

                            nReturn = IMAGE_INDEX_ProgramFax

                        ' Any other group type falls back to the blank icon, 0.
                        Case Else

                            nReturn = IMAGE_INDEX_NO_ENTRY

                    End Select

            End Select

        End With

        Return (nReturn)

    End Function


#End Region

End Class
End Namespace
