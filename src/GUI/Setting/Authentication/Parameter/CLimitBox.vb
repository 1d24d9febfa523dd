' Merges a limit on/off flag and its limit text across several selected rows. A CCheckBox tracks
' the flag and a CTextBox tracks the text, and Equals is True only while both still match. Compare
' runs once per row and shows "0" as the edit text once either part differs. Move writes the
' edited flag and text together into a row unless the flag was left Indeterminate.
Namespace GUI.Setting.Authentication.Parameter
Public Class CLimitBox

    Private myCheckBox As New CCheckBox
    Private myTextBox As New CTextBox

    Public ReadOnly Property Equals() As Boolean
        Get
            Return myCheckBox.Equals And myTextBox.Equals
        End Get
    End Property

    Public Property CheckState() As CheckState
        Get
            Return Me.myCheckBox.CheckState
        End Get
        Set(ByVal Value As CheckState)
            Me.myCheckBox.CheckState = Value
        End Set
    End Property

    'PLEASE READ CCheckBox.Compare()、CComboBox.Compare()
    Public Sub Compare(ByRef blnEdit As Boolean, ByRef strEdit As String, _
                        ByRef blnList As Boolean, ByRef strList As String)
        ' Rows are compared only while the flag is still Unchecked. Once a flag mismatch makes it
        ' Indeterminate, later rows change nothing, and the edit text stays "0".
        If myCheckBox.CheckState = CheckState.Unchecked Then
            'チェックボックスが、編集中 オブジェクト≠ 比較対象オブジェクト である
            If blnList <> blnEdit Then
                myCheckBox.CheckState = CheckState.Indeterminate
                strEdit = "0"
                myCheckBox.Equals = False
                'チェックボックスは等しく、上限値は等しくない
            ElseIf myTextBox.Equals Then
                If strList <> strEdit Then
                    strEdit = "0"
                    myTextBox.Equals = False
                End If
            End If
        End If
    End Sub

    '登録処理を行う時に使用する
    Public Sub Move(ByRef blnEdit As Boolean, ByRef strEdit As String, _
                        ByRef blnList As Boolean, ByRef strList As String)
        ' The flag and the text are copied together, so a row never receives one of them without
        ' the other.
        If Not (myCheckBox.CheckState = CheckState.Indeterminate) Then
            blnList = blnEdit
            strList = strEdit
        End If
    End Sub

End Class
End Namespace
