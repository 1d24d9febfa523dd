Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Defines.Parameter

Namespace Define.Objects.DevicePermanentSetting

    ''' <summary>Definition tree of the scan texts (AdminSetting.Permanent.CScan: e-mail subjects, texts, prefixes, suffixes), read by Define.Valid.DevicePermanentSetting.Scan and the subject and text editors.</summary>
    Public Class CScan
        ''' <summary>
        ''' Each of the four lists pairs an ArraySize item, whose Max is the most entries, with one
        ''' entry definition. That entry is a single instance, giving one set of constraints for the
        ''' list's entries rather than one per entry.
        ''' </summary>
        Public SubjectInfoList As New CSubjectInfoList
        Public ContentInfoList As New CContentInfoList
        Public PrefixInfoList As New CPrefixInfoList
        Public SuffixInfoList As New CSuffixInfoList

        Public Class CSubjectInfoList
            Public ArraySize As New CDefineItem
            Public SubjectInfo As New CSubjectInfo

            Public Class CSubjectInfo
                ''' <summary>
                ''' Each entry class holds a single CDefineItem, so subject, text, prefix and suffix
                ''' entries can each carry their own length and character constraints.
                ''' </summary>
                Public SubjectTitle As New CDefineItem
            End Class
        End Class

        Public Class CContentInfoList
            Public ArraySize As New CDefineItem
            Public ContentInfo As New CContentInfo

            Public Class CContentInfo
                Public Content As New CDefineItem
            End Class
        End Class

        Public Class CPrefixInfoList
            Public ArraySize As New CDefineItem
            Public PrefixInfo As New CPrefixInfo

            Public Class CPrefixInfo
                Public Prefix As New CDefineItem
            End Class
        End Class

        Public Class CSuffixInfoList
            Public ArraySize As New CDefineItem
            Public SuffixInfo As New CSuffixInfo

            Public Class CSuffixInfo
                Public Suffix As New CDefineItem
            End Class
        End Class
    End Class

End Namespace
