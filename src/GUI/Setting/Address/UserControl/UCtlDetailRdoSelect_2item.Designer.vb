Namespace GUI.Setting.Address.UserControl
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCtlDetailRdoSelect_2item
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents rdoItem1_Acs As System.Windows.Forms.RadioButton
    Friend WithEvents rdoItem2_Acs As System.Windows.Forms.RadioButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.rdoItem1_Acs = New System.Windows.Forms.RadioButton()
        Me.rdoItem2_Acs = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'rdoItem1_Acs
        '
        Me.rdoItem1_Acs.Location = New System.Drawing.Point(8, 8)
        Me.rdoItem1_Acs.Name = "rdoItem1_Acs"
        Me.rdoItem1_Acs.Size = New System.Drawing.Size(250, 20)
        Me.rdoItem1_Acs.TabIndex = 0
        '
        'rdoItem2_Acs
        '
        Me.rdoItem2_Acs.Location = New System.Drawing.Point(8, 32)
        Me.rdoItem2_Acs.Name = "rdoItem2_Acs"
        Me.rdoItem2_Acs.Size = New System.Drawing.Size(250, 20)
        Me.rdoItem2_Acs.TabIndex = 1
        '
        'UCtlDetailRdoSelect_2item
        '
        Me.Controls.Add(Me.rdoItem2_Acs)
        Me.Controls.Add(Me.rdoItem1_Acs)
        Me.Name = "UCtlDetailRdoSelect_2item"
        Me.Size = New System.Drawing.Size(272, 64)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
