' Shared helpers for screens that edit the e-mail subject and content lists of a device's scan
' settings. Validator runs scan validation and turns a failure into an error resource key. The
' IsSubject and IsContent pairs first compare the selected default number with the original
' settings, then defer to the list's own edited flag, and they pass each list's error flag
' through. The column functions define status, number and text columns for either list, and
' ResetListColumns lays these onto a ListView.
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library

Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v2.DataConvertV23

Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.MainControl.CListView

Namespace Utility

    Public Class CSubjectContent

        ''' <summary>
        ''' Column IDs for the three list columns; AddColumn turns each ID into the header Name,
        ''' e.g. "0" for the status column.
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        Public Const SUBITEM_NUMBER As Integer = 1
        Public Const SUBITEM_NAME As Integer = 2

        ''' <summary>
        ''' Returns True and leaves strErrorResource empty on success. On failure the error status
        ''' and format pattern are read from Validater right after Execute, so that order must be
        ''' kept, and CValidateError converts them into a resource key.
        ''' </summary>
        Public Shared Function Validator(ByVal objScan As CScan, ByRef strErrorResource As String) As Boolean
            strErrorResource = ""
            If Not Validater.Execute(objScan) Then
                strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
                Return False
            End If
            Return True
        End Function

        '------------------------------------------------------------------------------------------
        ' Subject
        '------------------------------------------------------------------------------------------

        ' Subject Edited
        Public Shared Function IsSubjectEdited(ByVal objDevicePermanentSetting As CDevicePermanentSetting, _
                 ByVal objOriginalDevicePermanentSetting As CDevicePermanentSetting) As Boolean
            Dim intDefault As Integer
            ' A SubjectNo that is not numeric, such as an empty string, counts as 0, so "" and "0"
            ' compare equal. A number outside the Integer range passes IsNumeric but makes CInt
            ' throw.
            If IsNumeric(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo) Then
                intDefault = CInt(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo)
            Else
                intDefault = 0
            End If
            Dim intOriginalDefault As Integer
            If IsNumeric(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo) Then
                intOriginalDefault = CInt(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.SubjectNo)
            Else
                intOriginalDefault = 0
            End If
            ' A changed default alone marks the subject as edited, e.g. "3" against an original ""
            ' gives 3 versus 0. Otherwise only the current list's IsEdited flag is consulted, not
            ' the original's.
            If intDefault <> intOriginalDefault Then
                Return True
            End If
            Return objDevicePermanentSetting.Scan.SubjectSettingList.IsEdited
        End Function

        ' Check invalid Subject
        Public Shared Function IsSubjectError(ByVal objSubjectSettingCollection As CSubjectSettingCollection) As Boolean
            Return objSubjectSettingCollection.IsError
        End Function

        '------------------------------------------------------------------------------------------
        ' Content
        '------------------------------------------------------------------------------------------

        ' Content Edited
        Public Shared Function IsContentEdited(ByVal objDevicePermanentSetting As CDevicePermanentSetting, _
                 ByVal objOriginalDevicePermanentSetting As CDevicePermanentSetting) As Boolean
            Dim intDefault As Integer
            ' Same rule as the subject check: a non-numeric ContentNo counts as 0, so "" against
            ' "0" is not a change.
            If IsNumeric(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo) Then
                intDefault = CInt(objDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo)
            Else
                intDefault = 0
            End If
            Dim intOriginalDefault As Integer
            If IsNumeric(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo) Then
                intOriginalDefault = CInt(objOriginalDevicePermanentSetting.Scan.ScanDefault.SendDetailMode.Email.ContentNo)
            Else
                intOriginalDefault = 0
            End If
            ' A different default returns True at once; otherwise the result comes from the
            ' current ContentSettingList's own edited flag.
            If intDefault <> intOriginalDefault Then
                Return True
            End If
            Return objDevicePermanentSetting.Scan.ContentSettingList.IsEdited
        End Function

        ' Check invalid Content
        Public Shared Function IsContentError(ByVal objContentSettingCollection As CContentSettingCollection) As Boolean
            Return objContentSettingCollection.IsError
        End Function

        '------------------------------------------------------------------------------------------
        ' ListView
        '------------------------------------------------------------------------------------------

        Public Shared Function CreateListContentColumns() As CListColumnCollection
            Dim objListColumnCollection As New CListColumnCollection
            With objListColumnCollection
                .Add(New CListColumn(SUBITEM_EDIT_MODE, CResource.GetResource("ListColumn_Status", "", ""), 65, _
                    HorizontalAlignment.Left, True)) ' Status
                .Add(New CListColumn(SUBITEM_NUMBER, CResource.GetResource("ListColumn_No", "", ""), 40, _
                    HorizontalAlignment.Center, True)) ' No.
                ' Width -2 makes WinForms size the text column to its header, and as the last
                ' column it stretches across the remaining width of the view.
                .Add(New CListColumn(SUBITEM_NAME, CResource.GetResource("ListColumn_MailText", "", ""), _
                            -2, HorizontalAlignment.Left, True)) ' Text
            End With
            Return objListColumnCollection
        End Function

        ''' <summary>
        ''' Same layout as the content columns except for the text column's caption resource, so
        ''' both lists share the same column IDs.
        ''' </summary>
        Public Shared Function CreateListSubjectColumns() As CListColumnCollection
            Dim objListColumnCollection As New CListColumnCollection
            With objListColumnCollection
                .Add(New CListColumn(SUBITEM_EDIT_MODE, CResource.GetResource("ListColumn_Status", "", ""), 65, _
                    HorizontalAlignment.Left, True)) ' Status
                .Add(New CListColumn(SUBITEM_NUMBER, CResource.GetResource("ListColumn_No", "", ""), 40, _
                    HorizontalAlignment.Center, True)) ' No.
                .Add(New CListColumn(SUBITEM_NAME, CResource.GetResource("ListColumn_MailTitle", "", ""), _
                            -2, HorizontalAlignment.Left, True)) ' Text
            End With
            Return objListColumnCollection
        End Function

        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListColumnCollection, _
                ByVal lstView As ListView)
            With lstView
                ' Clear drops the existing items as well as the columns, so the caller must refill
                ' the view after calling this.
                .Clear()
                Dim objItem As CListColumn
                For Each objItem In objListColumnCollection
                    objItem.AddColumn(.Columns)
                Next
            End With
        End Sub

    End Class

End Namespace
