' An address-book panel edits one i-fax entry: ObjectToGUI copies the recipient address and the
' compression, paper-width and resolution flags from a mode object and a capability object into a
' text box and check boxes. GUIToObject writes the same fields back in the same pairing, so
' loading then saving keeps every flag. InitControl sets up the input rules and tool tips of these
' controls. ObjectToGUI ends by enabling the three capability groups.
Namespace GUI.Setting.Address.UserControl
Public Class UCtlIfax

    Private Sub chkIfaxSetting_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

#Region "Declare"
    ''' <summary>
    ''' Holds whichever device reference was last assigned through DeviceInformation or myInit, and
    ''' may be Nothing until one of them runs.
    ''' </summary>
    Private myDeviceInfo As DataObjectV23.CDevice

#End Region

#Region "Property"

    Property DeviceInformation() As DataObjectV23.CDevice
        Get
            Return myDeviceInfo
        End Get
        Set(ByVal value As DataObjectV23.CDevice)
            myDeviceInfo = value
        End Set
    End Property
#End Region
#Region "Method"

    Private Sub myInit(ByVal _DeviceInfo As DataObjectV23.CDevice)
        Me.myDeviceInfo = _DeviceInfo
    End Sub

    ''' <summary>
    ''' Both arguments are dereferenced without checks, so neither may be Nothing. Each flag sets
    ''' exactly one box; for example, IsMmr True and IsMr False leave only the MMR box checked.
    ''' </summary>
    Public Sub ObjectToGUI(ByVal objIfaxMode As DataObjectV23.Device.Address.Parameter.CIfaxMode, ByVal objCapability As DataObjectV23.Device.Address.Parameter.CCapability)
        With objIfaxMode
            txtAddress.Text = .ToInfo
        End With

        With objCapability
            'Compression
            With .Compression
                Me.chkCompressionMMR.Checked = .IsMmr
                Me.chkCompressionMR.Checked = .IsMr
                Me.chkCompressionMH.Checked = .IsMh
            End With

            'PaperCapability
            With .PaperCapability
                ' The numbered widths go to the boxes in reverse order: 3 to A3, 2 to B4 and 1 to
                ' A4. GUIToObject uses the same pairing.
                Me.chkPaperA3.Checked = .IsFaxOriginalWidth3
                Me.chkPaperB4.Checked = .IsFaxOriginalWidth2
                Me.chkPaperA4.Checked = .IsFaxOriginalWidth1
            End With

            'ResolutionCapability
            With .ResolutionCapability
                Me.chkResolution_600_600.Checked = .IsResol600_600
                Me.chkResolution_400_400.Checked = .IsResol400_400
                Me.chkResolution_200_200.Checked = .IsResol200_200
                Me.chkResolution_200_100.Checked = .IsResol200_100
            End With
            ' The groups are enabled only after every box holds the loaded values, whatever those
            ' values are.
            controlEnabled(True)
        End With
    End Sub

    ''' <summary>
    ''' The objects are changed in place and never replaced, so the caller's references still point
    ''' at the same objects. Every flag is overwritten from its box, so a box cleared by the user
    ''' clears a flag that was True. The address is stored exactly as typed.
    ''' </summary>
    Public Sub GUIToObject(ByRef objIfaxMode As DataObjectV23.Device.Address.Parameter.CIfaxMode, ByRef objCapability As DataObjectV23.Device.Address.Parameter.CCapability)

        With objIfaxMode
            .ToInfo = Me.txtAddress.Text
        End With

        With objCapability

            ' Saving from the shown panel (an i-fax entry) marks the entry as i-fax capable, even
            ' when every check box is cleared. The dialog saves its hidden panels too; they leave
            ' the mark as it was.
            If Me.Visible Then .IsIfaxCapability = True

            With .Compression
                .IsMmr = Me.chkCompressionMMR.Checked
                .IsMr = Me.chkCompressionMR.Checked
                .IsMh = Me.chkCompressionMH.Checked
            End With

            With .PaperCapability
                .IsFaxOriginalWidth3 = Me.chkPaperA3.Checked
                .IsFaxOriginalWidth2 = Me.chkPaperB4.Checked
                .IsFaxOriginalWidth1 = Me.chkPaperA4.Checked
            End With

            With .ResolutionCapability
                .IsResol600_600 = Me.chkResolution_600_600.Checked
                .IsResol400_400 = Me.chkResolution_400_400.Checked
                .IsResol200_200 = Me.chkResolution_200_200.Checked
                .IsResol200_100 = Me.chkResolution_200_100.Checked
            End With

        End With
    End Sub

    ''' <summary>
    ''' objDefine.ToInfo supplies the definition for the address field, and all nine check boxes are
    ''' registered with the same tool tip.
    ''' </summary>
    Public Sub InitControl(ByVal objDefine As Define.Objects.Address.Parameter.Abbr.CIfaxMode, ByRef objLabelNecessary As Label, ByRef objToolTip As ToolTip)
        ' The address field is limited to single-byte letters, digits and symbols, and its caption
        ' label is passed with it.
        Me.txtAddress.InitControl(objDefine.ToInfo, UserComponent.PsaInputText.ControlType.Number_Alphabet_Symbol, Me.lblIfaxAddress_Acs, objLabelNecessary, objToolTip)

        UserComponent.CCheckBox.InitControl(chkCompressionMMR, objToolTip)
        UserComponent.CCheckBox.InitControl(chkCompressionMR, objToolTip)
        UserComponent.CCheckBox.InitControl(chkCompressionMH, objToolTip)

        UserComponent.CCheckBox.InitControl(chkPaperA3, objToolTip)
        UserComponent.CCheckBox.InitControl(chkPaperB4, objToolTip)
        UserComponent.CCheckBox.InitControl(chkPaperA4, objToolTip)

        UserComponent.CCheckBox.InitControl(chkResolution_600_600, objToolTip)
        UserComponent.CCheckBox.InitControl(chkResolution_400_400, objToolTip)
        UserComponent.CCheckBox.InitControl(chkResolution_200_200, objToolTip)
        UserComponent.CCheckBox.InitControl(chkResolution_200_100, objToolTip)

    End Sub

    ''' <summary>
    ''' Enables or disables the capability check boxes (compression, paper width, resolution).
    ''' </summary>
    Private Sub controlEnabled(ByVal blnEnabled As Boolean)
        ' In Windows Forms, disabling a group box also disables the check boxes inside it, so
        ' three assignments are enough to switch all nine boxes.
        grpCompression.Enabled = blnEnabled
        grpPaper.Enabled = blnEnabled
        grpResolution.Enabled = blnEnabled
    End Sub

#End Region
End Class
End Namespace
