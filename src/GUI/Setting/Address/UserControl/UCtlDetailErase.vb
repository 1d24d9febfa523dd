Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Constant

Namespace GUI.Setting.Address.UserControl
''' <summary>
''' Detail editor of frame erase: on or off and the widths erased at the top, bottom, left and
''' right edges (millimetres). The centre width belongs to book copy and is only kept here.
''' </summary>
Public Class UCtlDetailErase

    ''' <summary>Raised when the box or a width changes.</summary>
    Public Event DataChanged(ByVal sender As Object)

#Region "Variable"
    ''' <summary>The centre width given to SetData.</summary>
    Private myCenter As String = ""
#End Region

#Region "Property"
    Public Property HelpText() As String
        Get
            Return lblHelp.Text
        End Get
        Set(ByVal value As String)
            lblHelp.Text = value
        End Set
    End Property
#End Region

#Region "Method"
    ''' <summary>The definition items give the widths' lengths.</summary>
    Public Sub InitControl(ByVal objDefine As Define.Objects.Address.Parameter.ProgramKey.COriginalErase, ByVal objToolTip As ToolTip)
        GUI.UserComponent.CCheckBox.InitControl(chkData_Acs, objToolTip)
        txtTop.InitControl(objDefine.Top, GUI.UserComponent.PsaInputText.ControlType.Number, lblTop_Acs, Nothing, objToolTip)
        txtBottom.InitControl(objDefine.Bottom, GUI.UserComponent.PsaInputText.ControlType.Number, lblBottom_Acs, Nothing, objToolTip)
        txtLeft.InitControl(objDefine.Left, GUI.UserComponent.PsaInputText.ControlType.Number, lblLeft_Acs, Nothing, objToolTip)
        txtRight.InitControl(objDefine.Right, GUI.UserComponent.PsaInputText.ControlType.Number, lblRight_Acs, Nothing, objToolTip)
    End Sub

    Public Sub SetData(ByVal objOriginalErase As COriginalErase)
        With objOriginalErase
            myCenter = .Center
            txtTop.Text = .Top
            txtBottom.Text = .Bottom
            txtLeft.Text = .Left
            txtRight.Text = .Right
            chkData_Acs.Checked = .IsFrameErase
            pnlWidth.Enabled = .IsFrameErase
        End With
    End Sub

    ''' <summary>Writes the flag and the four edge widths; the centre width is not touched.</summary>
    Public Sub GetData(ByVal objOriginalErase As COriginalErase)
        With objOriginalErase
            .IsFrameErase = chkData_Acs.Checked
            .Top = txtTop.Text
            .Bottom = txtBottom.Text
            .Left = txtLeft.Text
            .Right = txtRight.Text
        End With
    End Sub

    ''' <summary>The comparison text of the flag and the five widths, as GetValue gives it.</summary>
    Public Function CreateValueList(ByVal blnFrameErase As Boolean, ByVal strTop As String, ByVal strBottom As String, _
                                    ByVal strLeft As String, ByVal strRight As String, ByVal strCenter As String) As String
        Return CStr(blnFrameErase) & "," & strTop & "," & strBottom & "," & strLeft & "," & strRight & "," & strCenter
    End Function

    Public Function GetValue() As String
        Return CreateValueList(chkData_Acs.Checked, txtTop.Text, txtBottom.Text, txtLeft.Text, txtRight.Text, myCenter)
    End Function

    ''' <summary>
    ''' strNoSetting when frame erase is off, strNoWidth when it is on with every width 0,
    ''' otherwise the four widths.
    ''' </summary>
    Public Function GetText(ByVal strNoSetting As String, ByVal strNoWidth As String) As String
        If Not chkData_Acs.Checked Then
            Return strNoSetting
        End If
        If Val(txtTop.Text) = 0 AndAlso Val(txtBottom.Text) = 0 AndAlso Val(txtLeft.Text) = 0 AndAlso Val(txtRight.Text) = 0 Then
            Return strNoWidth
        End If
        Return txtTop.Text & " / " & txtBottom.Text & " / " & txtLeft.Text & " / " & txtRight.Text & " " & lblUnit.Text
    End Function

    ''' <summary>Moves the focus to the width of the first failed item of the last check.</summary>
    Public Sub SetFocusErrorControl()
        Select Case CType(Validater.ErrorLists(0), ErrorListItem).ErrorItem_PROGRAM_KEY
            Case Fixed.PROGRAM_KEY.ScanConfiguration_OriginalErase_FrameErase
                chkData_Acs.Focus()
            Case Fixed.PROGRAM_KEY.ScanConfiguration_OriginalErase_Top
                txtTop.Focus()
            Case Fixed.PROGRAM_KEY.ScanConfiguration_OriginalErase_Bottom
                txtBottom.Focus()
            Case Fixed.PROGRAM_KEY.ScanConfiguration_OriginalErase_Left
                txtLeft.Focus()
            Case Fixed.PROGRAM_KEY.ScanConfiguration_OriginalErase_Right
                txtRight.Focus()
        End Select
    End Sub
#End Region

#Region "Event"
    Private Sub chkData_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkData_Acs.CheckedChanged
        pnlWidth.Enabled = chkData_Acs.Checked
        RaiseEvent DataChanged(Me)
    End Sub

    Private Sub txtWidth_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTop.TextChanged, txtBottom.TextChanged, txtLeft.TextChanged, txtRight.TextChanged
        RaiseEvent DataChanged(Me)
    End Sub
#End Region

End Class
End Namespace
