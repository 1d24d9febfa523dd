' Wraps WinForms message boxes and text lookups around one localized resource source. CMessageBox
' takes a caption once, when it is constructed. It turns a resource code into text through
' CResource.GetResource and can add caller detail before or after that text. It then routes the
' result to one of four private display helpers, each of which fixes the buttons and the icon. The
' GetProgressMsg family returns formatted text instead of showing it. CResource adds a fixed
' namespace to each code, points the localization library at the executing assembly on every
' lookup, and falls back to the code itself when no text comes back.
Imports System.Reflection
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v2.SdkLibV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23

Namespace Library
#Region "CMessageBox"
    Public Class CMessageBox
        ''' <summary>
        ''' Caption for every box this class shows; it is set only by the constructor.
        ''' </summary>
        Private myMessageBoxTitle As String

        Public Sub New(ByVal _MessageBoxTitle As String)
            myMessageBoxTitle = _MessageBoxTitle
        End Sub

        ''' <summary>
        ''' Shows Yes and No buttons with the question icon. When oParentForm is Nothing the unowned
        ''' Show overload is used; otherwise the box is owned by that form.
        ''' </summary>
        Private Function DispYesNoMsg(ByVal oParentForm As Form, ByVal sMessage As String) As DialogResult
            If oParentForm Is Nothing Then
                Return MessageBox.Show(sMessage, myMessageBoxTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            Else
                Return MessageBox.Show(oParentForm, sMessage, myMessageBoxTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            End If
        End Function

        ''' <summary>
        ''' Shows only an OK button with the information icon, and picks the owned or unowned
        ''' overload the same way as DispYesNoMsg.
        ''' </summary>
        Private Function DispInfomationMsg(ByVal oParentForm As Form, ByVal sMessage As String) As DialogResult
            If oParentForm Is Nothing Then
                Return MessageBox.Show(sMessage, myMessageBoxTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Return MessageBox.Show(oParentForm, sMessage, myMessageBoxTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End Function

        ''' <summary>
        ''' The warning and error helpers take no form, so these boxes are always shown without an
        ''' owner.
        ''' </summary>
        Private Function DispWarningMsg(ByVal sMessage As String) As DialogResult
            Return MessageBox.Show(sMessage, myMessageBoxTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Function
        Private Function DispErrorMsg(ByVal sMessage As String) As DialogResult
            Return MessageBox.Show(sMessage, myMessageBoxTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Function
        Public Function ShowSystemErrorMsg(ByVal sMessage As String) As DialogResult
            Return Me.DispErrorMsg(sMessage)
        End Function
        ''' <summary>
        ''' Shows the resource text with only an OK button and the information icon, so the user
        ''' gets no choice; ShowUpdateConfirmMsg below works the same way.
        ''' </summary>
        Public Function ShowDeleteConfirmMsg(ByVal sResource As String) As DialogResult 'ok 
            Return DispInfomationMsg(Nothing, CResource.GetResource(sResource))
        End Function

        Public Function ShowUpdateConfirmMsg(ByVal sResource As String) As DialogResult 'OK 
            Return DispInfomationMsg(Nothing, CResource.GetResource(sResource))
        End Function

        ''' <summary>
        ''' OK and YesNo go to the display helpers. Every other button set falls through the empty
        ''' cases to the direct Show call below, which keeps the caller's buttons with the
        ''' information icon. The detail goes in front of the text: sDetail "Device 3: " with the
        ''' resource text "Saved." gives "Device 3: Saved.".
        ''' </summary>
        Public Function ShowConfirmMsg(ByVal sResource As String, ByVal iButton As MessageBoxButtons, Optional ByVal sDetail As String = "") As DialogResult 'ok
            Select Case iButton
                Case MessageBoxButtons.OK
                    Return DispInfomationMsg(Nothing, sDetail & CResource.GetResource(sResource))
                Case MessageBoxButtons.YesNo
                    Return DispYesNoMsg(Nothing, sDetail & CResource.GetResource(sResource))
                Case MessageBoxButtons.OKCancel, MessageBoxButtons.YesNoCancel
                Case Else
            End Select
            Return MessageBox.Show(sDetail & CResource.GetResource(sResource), myMessageBoxTitle, iButton, MessageBoxIcon.Information)
        End Function
        ''' <summary>
        ''' Routes the same way as ShowConfirmMsg, but sMessage is shown as given, with no resource
        ''' lookup.
        ''' </summary>
        Public Function ShowConfirmMsgJapanese(ByVal sMessage As String, ByVal iButton As MessageBoxButtons, Optional ByVal sDetail As String = "") As DialogResult 'ok
            Select Case iButton
                Case MessageBoxButtons.OK
                    Return DispInfomationMsg(Nothing, sDetail & sMessage)
                Case MessageBoxButtons.YesNo
                    Return DispYesNoMsg(Nothing, sDetail & sMessage)
                Case MessageBoxButtons.OKCancel, MessageBoxButtons.YesNoCancel
                Case Else
            End Select
            Return MessageBox.Show(sDetail & sMessage, myMessageBoxTitle, iButton, MessageBoxIcon.Information)
        End Function
        ''' <summary>
        ''' This version passes ParentForm to both helpers and to the fallback Show call; the
        ''' helpers switch to the unowned overload when ParentForm is Nothing.
        ''' </summary>
        Public Function ShowConfirmMsg(ByVal ParentForm As Form, ByVal sResource As String, ByVal iButton As MessageBoxButtons, Optional ByVal sDetail As String = "") As DialogResult 'ok
            Select Case iButton
                Case MessageBoxButtons.OK
                    Return DispInfomationMsg(ParentForm, sDetail & CResource.GetResource(sResource))
                Case MessageBoxButtons.YesNo
                    Return DispYesNoMsg(ParentForm, sDetail & CResource.GetResource(sResource))
                Case MessageBoxButtons.OKCancel, MessageBoxButtons.YesNoCancel
                Case Else
            End Select
            Return MessageBox.Show(ParentForm, sDetail & CResource.GetResource(sResource), myMessageBoxTitle, iButton, MessageBoxIcon.Information)
        End Function

        Public Function ShowDetailMsg(ByVal ParentForm As Form, ByVal sDetail As String) As DialogResult 'ok
            Return DispInfomationMsg(ParentForm, sDetail)
        End Function
        ''' <summary>
        ''' Shown as a warning, not as an error, with the detail placed before the resource text.
        ''' </summary>
        Public Function ShowErrorMsg(ByVal sResource As String, Optional ByVal sDetail As String = "") As DialogResult 'OK
            Return DispWarningMsg(sDetail & CResource.GetResource(sResource))
        End Function
        Public Function ShowErrorMsgJapanese(ByVal sMessage As String, Optional ByVal sDetail As String = "") As DialogResult 'OK
            Return DispWarningMsg(sDetail & sMessage)
        End Function
        ''' <summary>
        ''' The characters that cannot be used go on a new line after the resource text. The line
        ''' break is added only when that string is not empty, so an empty string gives the resource
        ''' text alone.
        ''' </summary>
        Public Function ShowErrorMsgBackDetail(ByVal sResource As String, ByVal sCannotUseCharacters As String) As DialogResult 'ok
            Dim strDetail As String = ""
            strDetail = strDetail & CResource.GetResource(sResource)
            If (sCannotUseCharacters <> "") Then
                strDetail = strDetail & vbNewLine & sCannotUseCharacters
            End If
            Return DispWarningMsg(strDetail)
        End Function
        ''' <summary>
        ''' The message is the resource text, then the exception message, then two line breaks. The
        ''' box is modal, so Application.Exit runs only after the user dismisses it.
        ''' Application.Exit returns to the caller rather than ending the process on the spot.
        ''' </summary>
        Public Sub ShowExceptionErrorMsg(ByVal objEx As Exception)
            Me.ShowSystemErrorMsg(CResource.GetResource("Message_ExitSystem") & objEx.Message & vbCrLf & vbCrLf)
            Application.Exit()
        End Sub

        ''' <summary>
        ''' Unlike ShowConfirmMsg, this method appends the detail after the resource text instead of
        ''' putting it first.
        ''' </summary>
        Public Function ShowConfirmMsgBackDetail(ByVal sResource As String, ByVal sDetail As String) As DialogResult 'ok 
            Return DispInfomationMsg(Nothing, CResource.GetResource(sResource) & sDetail) 'ok 
        End Function

        ''' <summary>
        ''' For button sets other than OK and YesNo, the fallback Show call below passes no icon,
        ''' unlike the fallback in ShowConfirmMsg.
        ''' </summary>
        Public Function ShowMsgWithProduct(ByVal sResource As String, Optional ByVal iButton As MessageBoxButtons = MessageBoxButtons.OK) As DialogResult 'ok
            Select Case iButton
                Case MessageBoxButtons.OK
                    Return DispInfomationMsg(Nothing, CResource.GetResource(sResource))
                Case MessageBoxButtons.YesNo
                    Return DispYesNoMsg(Nothing, CResource.GetResource(sResource))
                Case MessageBoxButtons.OKCancel, MessageBoxButtons.YesNoCancel
                Case Else
            End Select
            Return MessageBox.Show(CResource.GetResource(sResource), myMessageBoxTitle, iButton)
        End Function

        Public Function ShowYesNoMsg(ByVal sResource As String) As DialogResult 'ok
            Return DispYesNoMsg(Nothing, CResource.GetResource(sResource))
        End Function

        Public Function GetProgressMsgSearchMFP() As String 'ok 
            Return CResource.GetResource("Message_ChangingName")
        End Function

        Public Function GetProgressMsgTrack(ByVal sResourceNo As String, ByVal sIP As String, ByVal sTrack As String) As String
            Return String.Format(CResource.GetResource(sResourceNo), sIP, sTrack)
        End Function

        Public Function GetProgressMsgUser(ByVal sResourceNo As String, ByVal sIP As String, ByVal sUser As String) As String
            Return String.Format(CResource.GetResource(sResourceNo), sIP, sUser)
        End Function

        Public Function GetProgressMsgAbbr(ByVal sResourceNo As String, ByVal sIP As String, ByVal sAbbr As String) As String
            Return String.Format(CResource.GetResource(sResourceNo), sIP, sAbbr)
        End Function

        Public Function GetProgressMsgGroup(ByVal sResourceNo As String, ByVal sIP As String, ByVal sGroup As String) As String
            Return String.Format(CResource.GetResource(sResourceNo), sIP, sGroup)
        End Function

        Public Function GetProgressMsgGroupAbbr(ByVal sResourceNo As String, ByVal sIP As String, ByVal sGroupAbbr As String) As String
            Return String.Format(CResource.GetResource(sResourceNo), sIP, sGroupAbbr)
        End Function

        Public Function GetProgressMsgTo(ByVal sResourceNo As String, ByVal sIP As String, ByVal sTo As String) As String
            Return String.Format(CResource.GetResource(sResourceNo), sIP, sTo)
        End Function

        Public Function GetProgressMsgProgram(ByVal sResourceNo As String, ByVal sIP As String, ByVal sProgram As String) As String
            Return String.Format(CResource.GetResource(sResourceNo), sIP, sProgram)
        End Function

        ''' <summary>
        ''' Only {0} is supplied here, so the resource text must not use {1} or any higher index;
        ''' sIP defaults to an empty string.
        ''' </summary>
        Public Function GetProgressMsg(ByVal sResourceNo As String, Optional ByVal sIP As String = "") As String
            Return String.Format(CResource.GetResource(sResourceNo), sIP)
        End Function

        Public Function GetResultMsg(ByVal sResourceNo As String) As String
            Return CResource.GetResource(sResourceNo)
        End Function

        ' Returns True when OK is pressed.
        Public Function ShowConfirmMessage(ByVal sResourceNo As String, ByVal ParamArray args() As Object) As Boolean
            ' The resource text works as a format string whose placeholders are filled from args
            ' in order.
            Dim strFormat As String = CResource.GetResource(sResourceNo)

            Dim strMsg As String = String.Format(strFormat, args)

            If MessageBox.Show(strMsg, myMessageBoxTitle, MessageBoxButtons.OK) = DialogResult.OK Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' @a5 Check the ending of process
        ''' </summary>
        ''' <param name="sResource">
        ''' Resource code of the confirmation message.
        ''' </param>
        ''' <returns>
        ''' Cancel when the user confirms, otherwise None.
        ''' </returns>
        ''' <remarks>Check the ending of process</remarks>
        Public Function ShowCancelButtonMsg(ByVal sResource As String) As DialogResult
            If ShowYesNoMsg(sResource) = DialogResult.Yes Then
                Return DialogResult.Cancel
            Else
                Return DialogResult.None
            End If
        End Function

        ''' <summary>
        ''' When blnEdit is False, Cancel is returned at once and no box is shown; when it is True,
        ''' this behaves like the single-argument overload.
        ''' </summary>
        Public Function ShowCancelButtonMsg(ByVal sResource As String, ByVal blnEdit As Boolean) As DialogResult
            If (blnEdit) Then
                If ShowYesNoMsg(sResource) = DialogResult.Yes Then
                    Return DialogResult.Cancel
                Else
                    Return DialogResult.None
                End If
            Else
                Return DialogResult.Cancel
            End If
        End Function

        ''' <summary>
        ''' A Yes is reported as No and any other answer as None, so the caller can tell a confirmed
        ''' back step from a declined one.
        ''' </summary>
        Public Function ShowBackButtonMsg(ByVal sResource As String) As DialogResult 'ok
            If ShowYesNoMsg(sResource) = DialogResult.Yes Then
                Return DialogResult.No
            Else
                Return DialogResult.None
            End If
        End Function

    End Class
#End Region

#Region "CResource"
    ''' <summary>
    ''' @a5 Class is used to get resource.
    ''' </summary>
    ''' <remarks>
    ''' Class is used to get resource.
    ''' </remarks>
    Public Class CResource
        ' Define namespace of resource.
        Private Const DEFAULT_NAMESPACE As String = "DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin."
        ' Define default path for log file.
        Private Const DefaultPath As String = "C:\Temp\Log.txt"

        ''' <summary>
        ''' @a5 Get resource code from resource.
        ''' </summary>
        ''' <param name="strResourceCode">Resource code.</param>
        ''' <returns>String message.</returns>
        ''' <remarks>Get resource code from resource.</remarks>
        Public Shared Function GetResource(ByVal strResourceCode As String, Optional ByVal sTag As String = "", Optional ByVal tText As String = "") As String
            Dim strResult As String = ""

            ' Any exception in this block is caught and discarded. The method then returns
            ' whatever strResult holds at that moment: an empty string before the code is copied
            ' in, and the namespaced code after that.
            Try
                ' Verify resource code.
                Dim intPosition As Integer = InStr(strResourceCode, DEFAULT_NAMESPACE)
                ' InStr returns 0 when the namespace is absent, and then the namespace is
                ' prefixed. E.g. "Message_ExitSystem" becomes
                ' "DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Message_ExitSystem". A code that already
                ' contains the namespace anywhere is left as is.
                If intPosition = 0 Then
                    ' A code of Nothing concatenates as an empty string here, which leaves just
                    ' the namespace as the code.
                    strResourceCode = DEFAULT_NAMESPACE & strResourceCode
                End If

                ' Sets the full code as the result first, so the code itself is what comes back if
                ' the lookup throws.
                strResult = strResourceCode
                ' The localization library is pointed at this assembly before every lookup, so
                ' resources are resolved against the assembly that contains this code.
                DRADEVIO.bt.psa.v2.Library.Localize.Resource.init(Assembly.GetExecutingAssembly())
                strResult = DRADEVIO.bt.psa.v2.Library.Localize.Resource.GetResource(strResourceCode)
                ' If resource not is get, using resource code instead, and write log.
                If strResourceCode = strResult Then
                    ' The log entry joins the code, tag and text with commas; it ends in ",," when
                    ' both optional arguments are left empty.
                    ApendLog(strResourceCode + "," + sTag + "," + tText)
                End If

                ' Verify resource message.
                If Len(strResult) = 1 AndAlso Asc(Left(strResult, 1)) = 13 Then
                    strResult = String.Empty
                End If
            Catch ex As System.Exception

            Finally

            End Try

            Return strResult
        End Function

        ''' <summary>
        ''' @a5 Get resource message in Japanese.
        ''' </summary>
        ''' <param name="strResourceCode">Resource code.</param>
        ''' <returns>String type.</returns>
        ''' <remarks>Get resource message in Japanese.</remarks>
        Public Shared Function GetResource_Japanese(ByVal strResourceCode As String) As String
            Return strResourceCode
        End Function

        ''' <summary>
        ''' @a5 Create log file when log file is not exist.
        ''' </summary>
        ''' <param name="strFilePath">Log file path.</param>
        ''' <returns>Boolean type.</returns>
        ''' <remarks>Create log file when log file is not exist.</remarks>
        Public Shared Function CreateLogFile(Optional ByVal strFilePath As String = "") As Boolean
            Dim blnResult As Boolean = True


            Return blnResult
        End Function

        ''' <summary>
        ''' @a5 Append log resource when not existed resource.
        ''' </summary>
        ''' <returns>Boolean type.</returns>
        ''' <remarks>Append log resource.</remarks>
        Public Shared Function ApendLog(ByVal strMessage As String, Optional ByVal strFilePath As String = "") As Boolean
            Dim blnResult As Boolean = True

            Return blnResult
        End Function
    End Class
#End Region

End Namespace
