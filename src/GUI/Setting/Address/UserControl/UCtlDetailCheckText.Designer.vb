Namespace GUI.Setting.Address.UserControl
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCtlDetailCheckText
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents chkData_Acs As System.Windows.Forms.CheckBox
    Friend WithEvents lblItem_Acs As System.Windows.Forms.Label
    Friend WithEvents txtItem As DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText
    Friend WithEvents lblHelp As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkData_Acs = New System.Windows.Forms.CheckBox()
        Me.lblItem_Acs = New System.Windows.Forms.Label()
        Me.txtItem = New DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText()
        Me.lblHelp = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'chkData_Acs
        '
        Me.chkData_Acs.Location = New System.Drawing.Point(8, 8)
        Me.chkData_Acs.Name = "chkData_Acs"
        Me.chkData_Acs.Size = New System.Drawing.Size(300, 20)
        Me.chkData_Acs.TabIndex = 0
        '
        'lblItem_Acs
        '
        Me.lblItem_Acs.Location = New System.Drawing.Point(28, 32)
        Me.lblItem_Acs.Name = "lblItem_Acs"
        Me.lblItem_Acs.Size = New System.Drawing.Size(140, 20)
        Me.lblItem_Acs.TabIndex = 1
        Me.lblItem_Acs.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtItem
        '
        Me.txtItem.Location = New System.Drawing.Point(172, 32)
        Me.txtItem.Name = "txtItem"
        Me.txtItem.Size = New System.Drawing.Size(236, 20)
        Me.txtItem.SupplementText = ""
        Me.txtItem.TabIndex = 2
        '
        'lblHelp
        '
        Me.lblHelp.Location = New System.Drawing.Point(8, 64)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(400, 40)
        Me.lblHelp.TabIndex = 3
        '
        'UCtlDetailCheckText
        '
        Me.Controls.Add(Me.lblHelp)
        Me.Controls.Add(Me.txtItem)
        Me.Controls.Add(Me.lblItem_Acs)
        Me.Controls.Add(Me.chkData_Acs)
        Me.Name = "UCtlDetailCheckText"
        Me.Size = New System.Drawing.Size(420, 110)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
