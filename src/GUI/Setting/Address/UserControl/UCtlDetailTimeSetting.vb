Namespace GUI.Setting.Address.UserControl
''' <summary>
''' Detail editor of timed sending: on or off and the time (hour and minute) to send at.
''' </summary>
Public Class UCtlDetailTimeSetting

    ''' <summary>Raised when the box or the time changes.</summary>
    Public Event DataChanged(ByVal sender As Object, ByVal e As System.EventArgs)

#Region "Property"
    ''' <summary>The setting's name, shown as the check box's text.</summary>
    Public Property TitleText() As String
        Get
            Return chkData_Acs.Text
        End Get
        Set(ByVal value As String)
            chkData_Acs.Text = value
        End Set
    End Property

    ''' <summary>The note after the time, e.g. "(hour:minute)".</summary>
    Public Property TitleTextDetail() As String
        Get
            Return lblDetail.Text
        End Get
        Set(ByVal value As String)
            lblDetail.Text = value
        End Set
    End Property

    ''' <summary>The text between the hour and the minute.</summary>
    Public Property TitleTextSeparator() As String
        Get
            Return lblSeparator.Text
        End Get
        Set(ByVal value As String)
            lblSeparator.Text = value
        End Set
    End Property

    Public Property HelpText() As String
        Get
            Return lblHelp.Text
        End Get
        Set(ByVal value As String)
            lblHelp.Text = value
        End Set
    End Property

    Public Property HourMaximum() As Decimal
        Get
            Return numHour.Maximum
        End Get
        Set(ByVal value As Decimal)
            numHour.Maximum = value
        End Set
    End Property

    Public Property HourMinimum() As Decimal
        Get
            Return numHour.Minimum
        End Get
        Set(ByVal value As Decimal)
            numHour.Minimum = value
        End Set
    End Property

    Public Property MinutesMaximum() As Decimal
        Get
            Return numMinutes.Maximum
        End Get
        Set(ByVal value As Decimal)
            numMinutes.Maximum = value
        End Set
    End Property

    Public Property MinutesMinimum() As Decimal
        Get
            Return numMinutes.Minimum
        End Get
        Set(ByVal value As Decimal)
            numMinutes.Minimum = value
        End Set
    End Property
#End Region

#Region "Method"
    Public Sub InitControl(ByVal objToolTip As ToolTip)
        GUI.UserComponent.CCheckBox.InitControl(chkData_Acs, objToolTip)
    End Sub

    ''' <summary>The hour and minute are texts; one that is not a number in range shows the nearest limit.</summary>
    Public Sub SetData(ByVal blnEnable As Boolean, ByVal strHour As String, ByVal strMinute As String)
        numHour.Value = Math.Min(numHour.Maximum, Math.Max(numHour.Minimum, CDec(Val(strHour))))
        numMinutes.Value = Math.Min(numMinutes.Maximum, Math.Max(numMinutes.Minimum, CDec(Val(strMinute))))
        chkData_Acs.Checked = blnEnable
        pnlTime.Enabled = blnEnable
    End Sub

    Public Sub GetData(ByRef blnEnable As Boolean, ByRef strHour As String, ByRef strMinute As String)
        blnEnable = chkData_Acs.Checked
        strHour = numHour.ValueText
        strMinute = numMinutes.ValueText
    End Sub

    ''' <summary>
    ''' The comparison text of the three values, as GetValue gives it. The time is left out when
    ''' timed sending is off.
    ''' </summary>
    Public Function CreateValueList(ByVal blnEnable As Boolean, ByVal strHour As String, ByVal strMinute As String) As String
        If Not blnEnable Then
            Return CStr(blnEnable)
        End If
        Return CStr(blnEnable) & "," & CStr(Val(strHour)) & "," & CStr(Val(strMinute))
    End Function

    Public Function GetValue() As String
        Return CreateValueList(chkData_Acs.Checked, numHour.ValueText, numMinutes.ValueText)
    End Function

    ''' <summary>strNoSetting when timed sending is off, otherwise the time as "hh:mm".</summary>
    Public Function GetText(ByVal strNoSetting As String) As String
        If Not chkData_Acs.Checked Then
            Return strNoSetting
        End If
        Return numHour.Value.ToString("00") & lblSeparator.Text & numMinutes.Value.ToString("00")
    End Function
#End Region

#Region "Event"
    Private Sub chkData_Acs_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkData_Acs.CheckedChanged
        pnlTime.Enabled = chkData_Acs.Checked
        RaiseEvent DataChanged(Me, e)
    End Sub

    Private Sub numTime_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numHour.ValueChanged, numMinutes.ValueChanged
        RaiseEvent DataChanged(Me, e)
    End Sub
#End Region

End Class
End Namespace
