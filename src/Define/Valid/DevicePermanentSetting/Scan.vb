Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Valid.Check

Namespace Define.Valid.DevicePermanentSetting

    ''' <summary>
    ''' Checks the scan texts (e-mail subjects, texts, prefixes, suffixes) against their
    ''' definitions and stops at the first failure, like Abbr. The failing item goes to
    ''' ErrorItem_SCAN, and for a list entry its zero-based index goes to ErrorArrayPoint.
    ''' </summary>
    Public Class Scan
        Inherits CommonCheck

        ''' <summary>
        ''' Each list's size is checked first, then its entries in order: subjects and texts in
        ''' the slots that hold one (IsEntry, or given a text being entered), prefixes and suffixes in every slot.
        ''' </summary>
        Public Overloads Shared Function Valid(ByVal objCheckObject As CScan, _
                                               ByVal objDefObject As Define.Objects.DevicePermanentSetting.CScan) As Boolean

            With objCheckObject
                '件名
                If Not chkDefineItem(.SubjectSettingList.Count.ToString, objDefObject.SubjectInfoList.ArraySize) Then
                    ErrorItem_SCAN = Constant.Fixed.SCAN.SubjectInfoList_ArraySize
                    Return False
                End If
                For i As Integer = 0 To .SubjectSettingList.Count - 1
                    If (.SubjectSettingList(i).IsEntry OrElse .SubjectSettingList(i).SubjectTitle <> "") AndAlso _
                       Not chkDefineItem(.SubjectSettingList(i).SubjectTitle, objDefObject.SubjectInfoList.SubjectInfo.SubjectTitle) Then
                        ErrorItem_SCAN = Constant.Fixed.SCAN.SubjectInfoList_SubjectInfo_SubjectTitle
                        ErrorArrayPoint = i
                        Return False
                    End If
                Next

                '本文
                If Not chkDefineItem(.ContentSettingList.Count.ToString, objDefObject.ContentInfoList.ArraySize) Then
                    ErrorItem_SCAN = Constant.Fixed.SCAN.ContentInfoList_ArraySize
                    Return False
                End If
                For i As Integer = 0 To .ContentSettingList.Count - 1
                    If (.ContentSettingList(i).IsEntry OrElse .ContentSettingList(i).Content <> "") AndAlso _
                       Not chkDefineItem(.ContentSettingList(i).Content, objDefObject.ContentInfoList.ContentInfo.Content) Then
                        ErrorItem_SCAN = Constant.Fixed.SCAN.ContentInfoList_ContentInfo_Content
                        ErrorArrayPoint = i
                        Return False
                    End If
                Next

                'プレフィックス
                If Not chkDefineItem(.PrefixSettingList.Count.ToString, objDefObject.PrefixInfoList.ArraySize) Then
                    ErrorItem_SCAN = Constant.Fixed.SCAN.PrefixInfoList_ArraySize
                    Return False
                End If
                For i As Integer = 0 To .PrefixSettingList.Count - 1
                    If Not chkDefineItem(.PrefixSettingList(i).Prefix, objDefObject.PrefixInfoList.PrefixInfo.Prefix) Then
                        ErrorItem_SCAN = Constant.Fixed.SCAN.PrefixInfoList_PrefixInfo_Prefix
                        ErrorArrayPoint = i
                        Return False
                    End If
                Next

                'サフィックス
                If Not chkDefineItem(.SuffixSettingList.Count.ToString, objDefObject.SuffixInfoList.ArraySize) Then
                    ErrorItem_SCAN = Constant.Fixed.SCAN.SuffixInfoList_ArraySize
                    Return False
                End If
                For i As Integer = 0 To .SuffixSettingList.Count - 1
                    If Not chkDefineItem(.SuffixSettingList(i).Suffix, objDefObject.SuffixInfoList.SuffixInfo.Suffix) Then
                        ErrorItem_SCAN = Constant.Fixed.SCAN.SuffixInfoList_SuffixInfo_Suffix
                        ErrorArrayPoint = i
                        Return False
                    End If
                Next
            End With

            Return True

        End Function

    End Class

End Namespace
