Namespace GUI.Setting.Authentication.Parameter
''' <summary>
''' Merges one Boolean from several selected rows into a tri-state: Unchecked while all rows agree,
''' Indeterminate once any row differs.
''' </summary>
Public Class CCheckBox

    Private myCheckState As CheckState = CheckState.Unchecked
    Private myEquals As Boolean = True

    Public Property Equals() As Boolean
        Get
            Return myEquals
        End Get
        Set(ByVal value As Boolean)
            myEquals = value
        End Set
    End Property

    Public Property CheckState() As CheckState
        Get
            Return myCheckState
        End Get
        Set(ByVal Value As CheckState)
            myCheckState = Value
        End Set
    End Property

    '５行を選択し、それぞれのユーザーのパラメータをcomparison objectでCompare()する
    'new comparison object(new DataObjectV23.Device.UserAuth.Parameter.CTrackInfo)でCompare()することも可能
    'Uncheck+(編集中 オブジェクト≠ 比較対象オブジェクト) であれば、
    'CheckBox：Indeterminate とする
    'Indeterminate+(編集中 オブジェクト≠ 比較対象オブジェクト) であれば、変更なし
    'Check+(編集中 オブジェクト= 比較対象オブジェクト) であれば、変更なし
    Public Sub Compare(ByRef blnEdit As Boolean, ByVal blnList As Boolean)
        ' Call once per row, with blnEdit holding the first row's value. Once Indeterminate or
        ' Checked, the state never changes here.
        If myCheckState = CheckState.Unchecked Then
            If blnList <> blnEdit Then
                myCheckState = CheckState.Indeterminate
                myEquals = False
            End If
        End If
    End Sub

    '登録処理を行う時に使用する
    Public Sub Move(ByRef blnEdit As Boolean, ByRef blnList As Boolean)
        ' Checked and Unchecked both copy the edit value to the row. Indeterminate keeps each
        ' row's own value.
        If Not (myCheckState = CheckState.Indeterminate) Then
            blnList = blnEdit
        End If
    End Sub

    ''' <summary>Shows the merged flag on the dialog's check box; Indeterminate when the rows differ.</summary>
    Public Sub ToCheckBox(ByVal chkTarget As CheckBox, ByVal blnValue As Boolean)
        If myCheckState = CheckState.Indeterminate Then
            chkTarget.ThreeState = True
            chkTarget.CheckState = CheckState.Indeterminate
        Else
            chkTarget.Checked = blnValue
        End If
    End Sub

    ''' <summary>Takes the dialog's check box back: left indeterminate, each row keeps its own value.</summary>
    Public Sub FromCheckBox(ByVal chkTarget As CheckBox, ByRef blnValue As Boolean)
        If chkTarget.CheckState = CheckState.Indeterminate Then
            myCheckState = CheckState.Indeterminate
        Else
            myCheckState = CheckState.Checked
            blnValue = chkTarget.Checked
        End If
    End Sub

End Class
End Namespace
