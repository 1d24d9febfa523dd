Imports System.Windows.Forms

Namespace Library
    ''' <summary>
    ''' Shared look and text helpers for the plug-in's forms, screens and controls. A control's
    ''' text comes from the string table when its Tag names a key that the table holds; otherwise
    ''' the designer text stays.
    ''' </summary>
    Public Class CFormUtility

#Region "Const"
        ''' <summary>The namespace CResource.GetResource puts before a key it does not find.</summary>
        Private Const RESOURCE_NAMESPACE As String = "DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin."
#End Region

#Region "Enum"
        ''' <summary>The outer size of a dialog, width by height.</summary>
        Public Enum FormSizeType As Integer
            Size_400_240
            Size_480_360
            Size_600_440
        End Enum
#End Region

#Region "Text"
        ''' <summary>
        ''' Sets the text of the control and of every control inside it from the string table,
        ''' keyed by the control's Tag, and a tooltip text from the key the tooltip holds for it.
        ''' A key the table does not hold leaves the text as it is.
        ''' </summary>
        Public Shared Sub SetControlStyle(ByVal objControl As Control, ByVal objToolTip As ToolTip)
            Dim strText As String = ""

            If TypeOf objControl.Tag Is String AndAlso GetResourceText(CStr(objControl.Tag), strText) Then
                objControl.Text = strText
            End If
            If objToolTip IsNot Nothing AndAlso GetResourceText(objToolTip.GetToolTip(objControl), strText) Then
                objToolTip.SetToolTip(objControl, strText)
            End If

            For Each objChild As Control In objControl.Controls
                SetControlStyle(objChild, objToolTip)
            Next
        End Sub

        ''' <summary>
        ''' Sets the texts of a context menu's items from the string table, keyed by their designer
        ''' text. A key the table does not hold leaves the text as it is.
        ''' </summary>
        Public Shared Sub SetResourceContext(ByVal objControl As Control, ByVal objContextMenu As ContextMenu)
            If objContextMenu IsNot Nothing Then
                SetMenuText(objContextMenu.MenuItems)
            End If
        End Sub

        Private Shared Sub SetMenuText(ByVal objMenuItems As Menu.MenuItemCollection)
            Dim strText As String = ""
            For Each objMenuItem As MenuItem In objMenuItems
                If GetResourceText(objMenuItem.Text, strText) Then
                    objMenuItem.Text = strText
                End If
                SetMenuText(objMenuItem.MenuItems)
            Next
        End Sub

        ''' <summary>
        ''' The string table's text for a key. False when the key is empty or the table does not
        ''' hold it: CResource.GetResource then hands back the key itself, with its namespace.
        ''' </summary>
        Private Shared Function GetResourceText(ByVal strKey As String, ByRef strText As String) As Boolean
            If strKey Is Nothing OrElse strKey = "" Then
                Return False
            End If
            Dim strResult As String = CResource.GetResource(strKey)
            If strResult = "" OrElse strResult = strKey OrElse strResult = RESOURCE_NAMESPACE & strKey Then
                Return False
            End If
            strText = strResult
            Return True
        End Function
#End Region

#Region "Style"
        ''' <summary>
        ''' A list in report view with whole-row selection that keeps its selection visible, with
        ''' the given context menu and row images; blnMultiSelect allows several rows at once.
        ''' </summary>
        Public Shared Sub SetListViewStyle(ByVal lstTarget As ListView, ByVal objContextMenu As ContextMenu, _
                                           ByVal objImageList As ImageList, ByVal blnMultiSelect As Boolean)
            With lstTarget
                .View = View.Details
                .FullRowSelect = True
                .HideSelection = False
                .MultiSelect = blnMultiSelect
                .ContextMenu = objContextMenu
                .SmallImageList = objImageList
            End With
        End Sub

        ''' <summary>
        ''' The common dialog look: its size, OK and Cancel as the accept and cancel buttons, the
        ''' help file, the texts from the string table. blnFixedDialog gives a fixed border without
        ''' minimise and maximise boxes, blnShowInTaskbar a taskbar entry, blnCenterParent a place
        ''' over the owner.
        ''' </summary>
        Public Shared Sub SetFormStyle(ByVal frmTarget As Form, ByVal enmFormSize As FormSizeType, _
                                       ByVal btnOK As Button, ByVal btnCancel As Button, ByVal btnApply As Button, _
                                       ByVal objToolTip As ToolTip, ByVal objHelpProvider As HelpProvider, _
                                       ByVal strHelpFolderPath As String, ByVal blnFixedDialog As Boolean, _
                                       ByVal blnShowInTaskbar As Boolean, ByVal blnCenterParent As Boolean)
            With frmTarget
                Select Case enmFormSize
                    Case FormSizeType.Size_400_240
                        .Size = New Size(400, 240)
                    Case FormSizeType.Size_480_360
                        .Size = New Size(480, 360)
                    Case FormSizeType.Size_600_440
                        .Size = New Size(600, 440)
                End Select
                If blnFixedDialog Then
                    .FormBorderStyle = FormBorderStyle.FixedDialog
                    .MinimizeBox = False
                    .MaximizeBox = False
                End If
                .ShowInTaskbar = blnShowInTaskbar
                If blnCenterParent Then
                    .StartPosition = FormStartPosition.CenterParent
                End If
                If btnOK IsNot Nothing Then
                    .AcceptButton = btnOK
                End If
                If btnCancel IsNot Nothing Then
                    .CancelButton = btnCancel
                End If
            End With
            If objHelpProvider IsNot Nothing Then
                objHelpProvider.HelpNamespace = strHelpFolderPath & GUI.CParameterInfo.HELP_FILE_NAME
            End If
            SetControlStyle(frmTarget, objToolTip)
        End Sub

        ''' <summary>Places a dialog over the middle of its parent.</summary>
        Public Shared Sub SetFormPosition(ByVal frmParent As Form, ByVal frmTarget As Form)
            If frmParent Is Nothing Then
                Return
            End If
            frmTarget.StartPosition = FormStartPosition.Manual
            frmTarget.Location = New Point(frmParent.Left + (frmParent.Width - frmTarget.Width) \ 2, _
                                           frmParent.Top + (frmParent.Height - frmTarget.Height) \ 2)
        End Sub

        ''' <summary>Opens the help file the help provider names.</summary>
        Public Shared Sub DoShowHelp(ByVal frmTarget As Form, ByVal objHelpProvider As HelpProvider)
            Help.ShowHelp(frmTarget, objHelpProvider.HelpNamespace)
        End Sub

        ''' <summary>
        ''' Fills a list or combo box with CComboBoxListItem entries: their DisplayMember is shown,
        ''' their ValueMember is the selected value.
        ''' </summary>
        Public Shared Sub SetComboBoxItem(ByVal objTarget As ListControl, ByVal objItemList As ArrayList)
            With objTarget
                .DataSource = objItemList
                .DisplayMember = "DisplayMember"
                .ValueMember = "ValueMember"
            End With
        End Sub
#End Region

#Region "Size units"
        ''' <summary>Shows a centimicrometre length in millimetres, within the spinner's range.</summary>
        Public Shared Sub ToMilliMeter(ByVal intCentMicroMeter As Integer, ByVal numTarget As NumericUpDown)
            Dim dblMilliMeter As Double
            CCalc.CentMicroMeterToMilliMeter(intCentMicroMeter, dblMilliMeter)
            SetSpinnerValue(numTarget, CDec(Math.Round(dblMilliMeter, numTarget.DecimalPlaces, MidpointRounding.AwayFromZero)))
        End Sub

        ''' <summary>Shows a centimicrometre length in inches, within the spinner's range.</summary>
        Public Shared Sub ToInch(ByVal intCentMicroMeter As Integer, ByVal numTarget As NumericUpDown)
            Dim dblInch As Double
            CCalc.CentMicroMeterToInch(intCentMicroMeter, dblInch)
            SetSpinnerValue(numTarget, CDec(Math.Round(dblInch, numTarget.DecimalPlaces, MidpointRounding.AwayFromZero)))
        End Sub

        ''' <summary>
        ''' Shows a centimicrometre length as whole inches and sixteenths, each within its
        ''' spinner's range.
        ''' </summary>
        Public Shared Sub ToInchFraction(ByVal intCentMicroMeter As Integer, ByVal numWhole As NumericUpDown, ByVal numSixteenth As NumericUpDown)
            Dim dblInch As Double
            Dim intWhole As Integer
            Dim intSixteenth As Integer
            CCalc.CentMicroMeterToInch(intCentMicroMeter, dblInch)
            CCalc.FloatToFraction(dblInch, 16, intWhole, intSixteenth)
            SetSpinnerValue(numWhole, intWhole)
            SetSpinnerValue(numSixteenth, intSixteenth)
        End Sub

        ''' <summary>The millimetre spinner's value in centimicrometres.</summary>
        Public Shared Function FromMilliMeter(ByVal numTarget As NumericUpDown) As Integer
            Dim intCentMicroMeter As Integer
            CCalc.MilliMeterToCentMicroMeter(CDbl(numTarget.Value), intCentMicroMeter)
            Return intCentMicroMeter
        End Function

        ''' <summary>The inch spinner's value in centimicrometres.</summary>
        Public Shared Function FromInch(ByVal numTarget As NumericUpDown) As Integer
            Dim intCentMicroMeter As Integer
            CCalc.InchToCentMicroMeter(CDbl(numTarget.Value), intCentMicroMeter, False)
            Return intCentMicroMeter
        End Function

        ''' <summary>
        ''' The whole-inch and sixteenth spinners' value in centimicrometres. Each spinner bounds
        ''' only its own part, so the value is held within the given whole-and-sixteenth limits
        ''' and then within the millimetre limits.
        ''' </summary>
        Public Shared Function FromInchFraction(ByVal numWhole As NumericUpDown, ByVal numSixteenth As NumericUpDown, _
                                                ByVal intMaxWhole As Integer, ByVal intMaxSixteenth As Integer, _
                                                ByVal intMinWhole As Integer, ByVal intMinSixteenth As Integer, _
                                                ByVal dblMaxMilliMeter As Double, ByVal dblMinMilliMeter As Double) As Integer
            Dim intSixteenths As Integer = CInt(numWhole.Value) * 16 + CInt(numSixteenth.Value)
            Dim intCentMicroMeter As Integer
            Dim intMaxCentMicroMeter As Integer
            Dim intMinCentMicroMeter As Integer

            intSixteenths = Math.Min(intSixteenths, intMaxWhole * 16 + intMaxSixteenth)
            intSixteenths = Math.Max(intSixteenths, intMinWhole * 16 + intMinSixteenth)
            intCentMicroMeter = intSixteenths * (CCalc.CENT_MICRO_METER_PER_INCH \ 16)

            CCalc.MilliMeterToCentMicroMeter(dblMaxMilliMeter, intMaxCentMicroMeter)
            CCalc.MilliMeterToCentMicroMeter(dblMinMilliMeter, intMinCentMicroMeter)
            intCentMicroMeter = Math.Min(intCentMicroMeter, intMaxCentMicroMeter)
            intCentMicroMeter = Math.Max(intCentMicroMeter, intMinCentMicroMeter)
            Return intCentMicroMeter
        End Function

        Private Shared Sub SetSpinnerValue(ByVal numTarget As NumericUpDown, ByVal decValue As Decimal)
            numTarget.Value = Math.Min(Math.Max(decValue, numTarget.Minimum), numTarget.Maximum)
        End Sub
#End Region

    End Class
End Namespace
