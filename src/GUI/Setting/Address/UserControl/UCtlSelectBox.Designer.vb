Namespace GUI.Setting.Address.UserControl
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCtlSelectBox
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents grpSetting As System.Windows.Forms.GroupBox
    Friend WithEvents rdoSelectList_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDirectInput_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents btnBrowse_AcsD As System.Windows.Forms.Button
    Friend WithEvents txtSelectBox As System.Windows.Forms.TextBox
    Friend WithEvents txtBox As DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpSetting = New System.Windows.Forms.GroupBox()
        Me.rdoSelectList_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoDirectInput_Acs = New System.Windows.Forms.RadioButton()
        Me.btnBrowse_AcsD = New System.Windows.Forms.Button()
        Me.txtSelectBox = New System.Windows.Forms.TextBox()
        Me.txtBox = New DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.GUI.UserComponent.PsaInputText()
        Me.grpSetting.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpSetting
        '
        Me.grpSetting.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSetting.Controls.Add(Me.txtBox)
        Me.grpSetting.Controls.Add(Me.rdoDirectInput_Acs)
        Me.grpSetting.Controls.Add(Me.txtSelectBox)
        Me.grpSetting.Controls.Add(Me.btnBrowse_AcsD)
        Me.grpSetting.Controls.Add(Me.rdoSelectList_Acs)
        Me.grpSetting.Location = New System.Drawing.Point(8, 4)
        Me.grpSetting.Name = "grpSetting"
        Me.grpSetting.Size = New System.Drawing.Size(576, 196)
        Me.grpSetting.TabIndex = 0
        Me.grpSetting.TabStop = False
        Me.grpSetting.Text = "Box setting"
        '
        'rdoSelectList_Acs
        '
        Me.rdoSelectList_Acs.Location = New System.Drawing.Point(8, 24)
        Me.rdoSelectList_Acs.Name = "rdoSelectList_Acs"
        Me.rdoSelectList_Acs.Size = New System.Drawing.Size(144, 20)
        Me.rdoSelectList_Acs.TabIndex = 0
        Me.rdoSelectList_Acs.Text = "Select from list"
        '
        'btnBrowse_AcsD
        '
        Me.btnBrowse_AcsD.Location = New System.Drawing.Point(156, 22)
        Me.btnBrowse_AcsD.Name = "btnBrowse_AcsD"
        Me.btnBrowse_AcsD.Size = New System.Drawing.Size(108, 23)
        Me.btnBrowse_AcsD.TabIndex = 1
        Me.btnBrowse_AcsD.Text = "Browse..."
        '
        'txtSelectBox
        '
        Me.txtSelectBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSelectBox.Location = New System.Drawing.Point(272, 24)
        Me.txtSelectBox.Name = "txtSelectBox"
        Me.txtSelectBox.ReadOnly = True
        Me.txtSelectBox.Size = New System.Drawing.Size(288, 20)
        Me.txtSelectBox.TabIndex = 2
        Me.txtSelectBox.TabStop = False
        '
        'rdoDirectInput_Acs
        '
        Me.rdoDirectInput_Acs.Location = New System.Drawing.Point(8, 56)
        Me.rdoDirectInput_Acs.Name = "rdoDirectInput_Acs"
        Me.rdoDirectInput_Acs.Size = New System.Drawing.Size(144, 20)
        Me.rdoDirectInput_Acs.TabIndex = 3
        Me.rdoDirectInput_Acs.Text = "Enter box name"
        '
        'txtBox
        '
        Me.txtBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBox.Location = New System.Drawing.Point(156, 56)
        Me.txtBox.MaxLength = 32767
        Me.txtBox.Name = "txtBox"
        Me.txtBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtBox.Size = New System.Drawing.Size(404, 20)
        Me.txtBox.SupplementText = ""
        Me.txtBox.TabIndex = 4
        '
        'UCtlSelectBox
        '
        Me.Controls.Add(Me.grpSetting)
        Me.Name = "UCtlSelectBox"
        Me.Size = New System.Drawing.Size(592, 210)
        Me.grpSetting.ResumeLayout(False)
        Me.grpSetting.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
