' Stand-in helper for the host SDK's libraries (Library.FileImportLib, FileImportLibV23, LDAPImportLib,
' DeviceImportLib, FileUtility; not one of the SDK's own names): the user's choices, the tab text
' and LDIF readers, and the choice of the entries to import.
Imports System.IO
Imports System.Text
Imports V20 = DRADEVIO.bt.psa.v2.DataObject

Namespace DRADEVIO.bt.psa.v2.Standin

    ''' <summary>
    ''' What the libraries ask the user: a file to read or to save, a text, a yes/no/cancel
    ''' question. Each is a replaceable function whose default shows the dialog.
    ''' </summary>
    Public NotInheritable Class CUserChoice

        Private Sub New()
        End Sub

        ''' <summary>(owner, filter) → the file chosen, or "" when cancelled.</summary>
        Public Shared PickFile As Func(Of IWin32Window, String, String) = AddressOf ShowOpenFileDialog

        ''' <summary>(file name offered, filter) → the file to save, or "" when cancelled.</summary>
        Public Shared PickSaveFile As Func(Of String, String, String) = AddressOf ShowSaveFileDialog

        ''' <summary>(owner, prompt, title) → the text entered, or "" when cancelled.</summary>
        Public Shared AskText As Func(Of IWin32Window, String, String, String) = AddressOf ShowInputDialog

        ''' <summary>(owner, question, title) → Yes, No or Cancel.</summary>
        Public Shared AskYesNoCancel As Func(Of IWin32Window, String, String, DialogResult) = AddressOf ShowQuestion

        Private Shared Function ShowOpenFileDialog(ByVal owner As IWin32Window, ByVal strFilter As String) As String
            Using dlgOpen As New OpenFileDialog
                dlgOpen.Filter = strFilter
                dlgOpen.CheckFileExists = False
                If dlgOpen.ShowDialog(owner) = DialogResult.OK Then Return dlgOpen.FileName
            End Using
            Return ""
        End Function

        Private Shared Function ShowSaveFileDialog(ByVal strFileName As String, ByVal strFilter As String) As String
            Using dlgSave As New SaveFileDialog
                dlgSave.FileName = strFileName
                dlgSave.Filter = strFilter
                dlgSave.OverwritePrompt = True
                If dlgSave.ShowDialog() = DialogResult.OK Then Return dlgSave.FileName
            End Using
            Return ""
        End Function

        Private Shared Function ShowQuestion(ByVal owner As IWin32Window, ByVal strQuestion As String, ByVal strTitle As String) As DialogResult
            Return MessageBox.Show(owner, strQuestion, strTitle, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
        End Function

        Private Shared Function ShowInputDialog(ByVal owner As IWin32Window, ByVal strPrompt As String, ByVal strTitle As String) As String
            Using frmInput As New Form, lblPrompt As New Label, txtInput As New TextBox, btnOK As New Button, btnCancel As New Button
                frmInput.Text = strTitle
                frmInput.FormBorderStyle = FormBorderStyle.FixedDialog
                frmInput.MinimizeBox = False
                frmInput.MaximizeBox = False
                frmInput.StartPosition = FormStartPosition.CenterParent
                frmInput.ClientSize = New Drawing.Size(360, 110)
                lblPrompt.SetBounds(12, 12, 336, 20)
                lblPrompt.Text = strPrompt
                txtInput.SetBounds(12, 36, 336, 20)
                btnOK.SetBounds(192, 72, 75, 25)
                btnOK.Text = "OK"
                btnOK.DialogResult = DialogResult.OK
                btnCancel.SetBounds(273, 72, 75, 25)
                btnCancel.Text = "Cancel"
                btnCancel.DialogResult = DialogResult.Cancel
                frmInput.Controls.AddRange(New Control() {lblPrompt, txtInput, btnOK, btnCancel})
                frmInput.AcceptButton = btnOK
                frmInput.CancelButton = btnCancel
                If frmInput.ShowDialog(owner) = DialogResult.OK Then Return txtInput.Text.Trim()
            End Using
            Return ""
        End Function

    End Class

    ''' <summary>
    ''' Reading the import sources into older-format (V2.0) data objects, and choosing which entries
    ''' to import. The choice works on older and V2.3 objects alike (same member names).
    ''' </summary>
    Friend NotInheritable Class CImportStandin

        ''' <summary>The send modes a speed dial may have in tab text, by their SendMode text.</summary>
        Private Shared ReadOnly mySendModes As String() = {"Email", "Smb", "Box", "Ifax", "Fax", "Ftp", "SipFax", "IPAddressFax"}

        ''' <summary>The search keys of the Japanese models, which other models hold as "Other".</summary>
        Private Shared ReadOnly myJapaneseSearchKeys As String() = {"Aa", "Ka", "Sa", "Ta", "Na", "Ha", "Ma", "Ya", "RaWa", "Ascii"}

        Private Sub New()
        End Sub

#Region " Tab text "

        ''' <summary>
        ''' The data rows of a tab text file (the first line is the header), each split at its tabs.
        ''' Read in the system's ANSI code page, as the tab text is written.
        ''' </summary>
        Public Shared Function ReadTabRows(ByVal strText As String) As List(Of String())
            Dim rows As New List(Of String())
            Dim lines As String() = strText.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(CChar(vbLf))
            For intLine As Integer = 1 To lines.Length - 1
                If lines(intLine).Trim() = "" Then Continue For
                rows.Add(lines(intLine).Split(CChar(vbTab)))
            Next
            Return rows
        End Function

        ''' <summary>
        ''' A speed dial from a row: name, send mode (the list's send mode text or the SendMode
        ''' itself), address. Nothing when the row is not of that form.
        ''' </summary>
        Public Shared Function AbbrFromRow(ByVal cols As String()) As V20.Device.Address.CAbbr
            If cols.Length <> 3 Then Return Nothing
            Dim strSendMode As String = SendModeOf(cols(1).Trim())
            If strSendMode Is Nothing Then Return Nothing
            Return NewAbbr(cols(0), strSendMode, cols(2).Trim())
        End Function

        ''' <summary>
        ''' An account from a row: password and name shown (password mode) or name, then the total,
        ''' colour and black and white limits (a number, or any text for no limit), then the
        ''' counters, which are not imported. Nothing when the row is not of that form.
        ''' </summary>
        Public Shared Function TrackFromRow(ByVal cols As String(), ByVal blnPassword As Boolean) As V20.Device.UserAuth.CTrackInfo
            Dim intKeys As Integer = If(blnPassword, 2, 1)
            If cols.Length <> intKeys + 3 AndAlso cols.Length <> intKeys + 6 Then Return Nothing
            Dim objTrack As New V20.Device.UserAuth.CTrackInfo
            With objTrack.TrackSetting
                If blnPassword Then
                    .TrackPassword = cols(0).Trim()
                    .TrackInfo = cols(1)
                Else
                    .TrackName = cols(0)
                End If
                SetLimit(cols(intKeys), .TotalPrint.IsLimitOn, .TotalPrint.Limit)
                SetLimit(cols(intKeys + 1), .ColorPrint.IsLimitOn, .ColorPrint.Limit)
                SetLimit(cols(intKeys + 2), .BwPrint.IsLimitOn, .BwPrint.Limit)
            End With
            objTrack.EditFlag = V20.Device.Common.CEnumDefine.EEditFlag.Edit
            Return objTrack
        End Function

        ''' <summary>
        ''' A user from a row: name, e-mail address, the three limits, then the counters, which are
        ''' not imported. Nothing when the row is not of that form.
        ''' </summary>
        Public Shared Function UserFromRow(ByVal cols As String()) As V20.Device.UserAuth.CUserInfo
            If cols.Length <> 5 AndAlso cols.Length <> 8 Then Return Nothing
            Dim objUser As New V20.Device.UserAuth.CUserInfo
            With objUser.AuthUserSetting
                .UserName = cols(0)
                .Address = cols(1).Trim()
                SetLimit(cols(2), .TotalPrint.IsLimitOn, .TotalPrint.Limit)
                SetLimit(cols(3), .ColorPrint.IsLimitOn, .ColorPrint.Limit)
                SetLimit(cols(4), .BwPrint.IsLimitOn, .BwPrint.Limit)
            End With
            objUser.EditFlag = V20.Device.Common.CEnumDefine.EEditFlag.Edit
            Return objUser
        End Function

        ''' <summary>A number sets the limit; any other text (the list's "no limit" text) turns it off.</summary>
        Private Shared Sub SetLimit(ByVal strValue As String, ByRef blnLimitOn As Boolean, ByRef strLimit As String)
            Dim lngValue As Long
            If Long.TryParse(strValue.Trim(), lngValue) Then
                blnLimitOn = True
                strLimit = lngValue.ToString()
            Else
                blnLimitOn = False
            End If
        End Sub

        ''' <summary>
        ''' The SendMode of a send mode text: the SendMode itself, or the text the plug-in's string
        ''' table gives for "SendMode_" and the SendMode (what its lists show); Nothing if neither.
        ''' </summary>
        Private Shared Function SendModeOf(ByVal strText As String) As String
            For Each strMode As String In mySendModes
                If String.Equals(strText, strMode, StringComparison.OrdinalIgnoreCase) Then Return strMode
                Dim strShown As String = Library.Localize.Resource.GetResource("SendMode_" & strMode)
                If strShown <> "SendMode_" & strMode AndAlso String.Equals(strText, strShown.Trim(), StringComparison.CurrentCultureIgnoreCase) Then Return strMode
            Next
            Return Nothing
        End Function

        ''' <summary>A new speed dial to write, with the address in the field of its send mode.</summary>
        Private Shared Function NewAbbr(ByVal strName As String, ByVal strSendMode As String, ByVal strAddress As String) As V20.Device.Address.CAbbr
            Dim objAbbr As New V20.Device.Address.CAbbr
            objAbbr.Name = strName
            objAbbr.EditFlag = V20.Device.Common.CEnumDefine.EEditFlag.Edit
            With objAbbr.SendConfiguration.AddressInfo
                .SendMode = strSendMode
                Select Case strSendMode
                    Case "Email" : .EmailMode.ToInfo = strAddress
                    Case "Ifax" : .IfaxMode.ToInfo = strAddress
                    Case "Fax" : .FaxMode.PhoneNumber = strAddress
                    Case "Smb" : .SmbMode.Host = strAddress
                    Case "Ftp" : .FtpServerMode.Address = strAddress
                    Case "SipFax" : .SipFaxMode.PhoneNumber = strAddress
                    Case "IPAddressFax" : .IPAddressFaxMode.Host = strAddress
                    Case "Box"
                        ' "ID:Name", or the name alone.
                        Dim intColon As Integer = strAddress.IndexOf(":"c)
                        If intColon >= 0 Then
                            .BoxMode.BoxID = strAddress.Substring(0, intColon)
                            .BoxMode.Name = strAddress.Substring(intColon + 1)
                        Else
                            .BoxMode.Name = strAddress
                        End If
                End Select
            End With
            Return objAbbr
        End Function

#End Region

#Region " LDIF "

        ''' <summary>
        ''' The entries of an LDIF file (RFC 2849 content records): each entry's attributes by
        ''' lower-case name, with the first value of each. Folded lines are joined; "name:: " values
        ''' are base64 UTF-8; comments and the version line are skipped.
        ''' </summary>
        Public Shared Function ReadLdif(ByVal strPath As String) As List(Of Dictionary(Of String, String))
            Dim entries As New List(Of Dictionary(Of String, String))
            Dim entry As New Dictionary(Of String, String)
            Dim lines As New List(Of String)
            For Each strRaw As String In File.ReadAllLines(strPath, Encoding.UTF8)
                If strRaw.StartsWith(" ") AndAlso lines.Count > 0 AndAlso lines(lines.Count - 1) <> "" Then
                    lines(lines.Count - 1) &= strRaw.Substring(1)
                Else
                    lines.Add(strRaw.TrimEnd())
                End If
            Next
            lines.Add("")
            For Each strLine As String In lines
                If strLine = "" Then
                    If entry.Count > 0 Then entries.Add(entry)
                    entry = New Dictionary(Of String, String)
                    Continue For
                End If
                If strLine.StartsWith("#") Then Continue For
                Dim intColon As Integer = strLine.IndexOf(":"c)
                If intColon <= 0 Then Continue For
                Dim strName As String = strLine.Substring(0, intColon).Trim().ToLowerInvariant()
                Dim strValue As String = strLine.Substring(intColon + 1)
                If strValue.StartsWith(":") Then
                    strValue = Encoding.UTF8.GetString(Convert.FromBase64String(strValue.Substring(1).Trim()))
                ElseIf strValue.StartsWith("<") Then
                    Continue For
                Else
                    strValue = strValue.Trim()
                End If
                If strName = "version" AndAlso entry.Count = 0 Then Continue For
                If Not entry.ContainsKey(strName) Then entry.Add(strName, strValue)
            Next
            Return entries
        End Function

        Private Shared Function Attr(ByVal entry As Dictionary(Of String, String), ByVal ParamArray names As String()) As String
            For Each strName As String In names
                If entry.ContainsKey(strName) AndAlso entry(strName) <> "" Then Return entry(strName)
            Next
            Return ""
        End Function

        ''' <summary>
        ''' A speed dial from an entry: name displayName or cn; an e-mail address (mail) when e-mail
        ''' may be imported, else a fax number (facsimileTelephoneNumber) when fax may, else mail as
        ''' an Internet fax address when that may. Nothing when the entry has none of these.
        ''' </summary>
        Public Shared Function AbbrFromLdif(ByVal entry As Dictionary(Of String, String), ByVal blnEmail As Boolean, ByVal blnFax As Boolean, ByVal blnIFax As Boolean) As V20.Device.Address.CAbbr
            Dim strName As String = Attr(entry, "displayname", "cn")
            Dim strMail As String = Attr(entry, "mail")
            Dim strFax As String = Attr(entry, "facsimiletelephonenumber")
            If strName = "" Then Return Nothing
            If blnEmail AndAlso strMail <> "" Then Return NewAbbr(strName, "Email", strMail)
            If blnFax AndAlso strFax <> "" Then Return NewAbbr(strName, "Fax", strFax)
            If blnIFax AndAlso strMail <> "" Then Return NewAbbr(strName, "Ifax", strMail)
            Return Nothing
        End Function

        ''' <summary>A user from an entry: name uid or cn, e-mail address mail, password userPassword.</summary>
        Public Shared Function UserFromLdif(ByVal entry As Dictionary(Of String, String)) As V20.Device.UserAuth.CUserInfo
            Dim strName As String = Attr(entry, "uid", "cn")
            If strName = "" Then Return Nothing
            Dim objUser As New V20.Device.UserAuth.CUserInfo
            objUser.AuthUserSetting.UserName = strName
            objUser.AuthUserSetting.Address = Attr(entry, "mail")
            objUser.AuthUserSetting.Password = Attr(entry, "userpassword")
            objUser.EditFlag = V20.Device.Common.CEnumDefine.EEditFlag.Edit
            Return objUser
        End Function

        ''' <summary>
        ''' An account from an entry: name ou or cn (also the text shown in password mode),
        ''' password departmentNumber.
        ''' </summary>
        Public Shared Function TrackFromLdif(ByVal entry As Dictionary(Of String, String)) As V20.Device.UserAuth.CTrackInfo
            Dim strName As String = Attr(entry, "ou", "cn")
            If strName = "" Then Return Nothing
            Dim objTrack As New V20.Device.UserAuth.CTrackInfo
            objTrack.TrackSetting.TrackName = strName
            objTrack.TrackSetting.TrackInfo = strName
            objTrack.TrackSetting.TrackPassword = Attr(entry, "departmentnumber")
            objTrack.EditFlag = V20.Device.Common.CEnumDefine.EEditFlag.Edit
            Return objTrack
        End Function

#End Region

#Region " Choice of the entries "

        ''' <summary>An entry that stays (as loaded, new or changed): not an empty slot, deleted or in error.</summary>
        Public Shared Function IsEntry(ByVal objItem As Object) As Boolean
            Select Case objItem.EditFlag.ToString()
                Case "NoEditData", "CreateData", "UpdateData", "Edit"
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>The speed dials that are entries and whose SendMode is one of those given.</summary>
        Public Shared Function SelectAbbr(ByVal objItems As IList, ByVal sendModes As ICollection(Of String)) As List(Of Object)
            Dim result As New List(Of Object)
            For Each objItem As Object In objItems
                If IsEntry(objItem) AndAlso sendModes.Contains(CStr(objItem.SendConfiguration.AddressInfo.SendMode)) Then result.Add(objItem)
            Next
            Return result
        End Function

        ''' <summary>The accounts that are entries and whose key (password or name) is not in the key list.</summary>
        Public Shared Function SelectTrack(ByVal objItems As IList, ByVal blnPassword As Boolean, ByVal keys As IEnumerable(Of String)) As List(Of Object)
            Dim result As New List(Of Object)
            Dim existing As New List(Of String)(keys)
            For Each objItem As Object In objItems
                Dim strKey As String = If(blnPassword, CStr(objItem.TrackSetting.TrackPassword), CStr(objItem.TrackSetting.TrackName))
                If IsEntry(objItem) AndAlso Not existing.Contains(strKey) Then result.Add(objItem)
            Next
            Return result
        End Function

        ''' <summary>The users that are entries and whose name is not in the key list.</summary>
        Public Shared Function SelectUser(ByVal objItems As IList, ByVal keys As IEnumerable(Of String)) As List(Of Object)
            Dim result As New List(Of Object)
            Dim existing As New List(Of String)(keys)
            For Each objItem As Object In objItems
                If IsEntry(objItem) AndAlso Not existing.Contains(CStr(objItem.AuthUserSetting.UserName)) Then result.Add(objItem)
            Next
            Return result
        End Function

        ''' <summary>
        ''' For a list import: where to put the entries. With a row selected (its count of free slots
        ''' differs from the whole list's), the user chooses from the selected row (blnFromSelectedRow)
        ''' or from the top; False when the user cancels. intCount is the free slots of that choice.
        ''' </summary>
        Public Shared Function ChooseStartRow(ByVal owner As IWin32Window, ByVal strTitle As String, _
                                              ByVal intStartRowCount As Integer, ByVal intSelectRowCount As Integer, _
                                              ByRef blnFromSelectedRow As Boolean, ByRef intCount As Integer) As Boolean
            blnFromSelectedRow = False
            intCount = intStartRowCount
            If intSelectRowCount = intStartRowCount Then Return True
            Select Case CUserChoice.AskYesNoCancel(owner, _
                    "Import from the selected row of the list?" & vbCrLf & vbCrLf & _
                    "Yes: into the free rows from the selected row (" & intSelectRowCount & ")" & vbCrLf & _
                    "No: into the free rows from the top of the list (" & intStartRowCount & ")", strTitle)
                Case DialogResult.Yes
                    blnFromSelectedRow = True
                    intCount = intSelectRowCount
                    Return True
                Case DialogResult.No
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>The first intMax items (all of them when intMax is not less than their count).</summary>
        Public Shared Function Limit(ByVal objItems As List(Of Object), ByVal intMax As Integer) As List(Of Object)
            If intMax < 0 Then intMax = 0
            If objItems.Count > intMax Then objItems.RemoveRange(intMax, objItems.Count - intMax)
            Return objItems
        End Function

        ''' <summary>Japanese search keys become "Other" (for models outside Japan).</summary>
        Public Shared Sub ConvertSearchKeys(ByVal objItems As IEnumerable(Of Object))
            For Each objItem As Object In objItems
                If Array.IndexOf(myJapaneseSearchKeys, CStr(objItem.SearchKey)) >= 0 Then objItem.SearchKey = "Other"
            Next
        End Sub

#End Region

    End Class

End Namespace
