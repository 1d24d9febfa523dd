Imports System.IO
Imports System.Reflection

Namespace DisableCombination

    ''' <summary>
    ''' One forbidden combination: settings (a field path and a value each) that may not all hold
    ''' at once, and the message shown when they do.
    ''' </summary>
    Public Class CDisableDefineItem

#Region "変数"
        Public Message As String = ""
        ''' <summary>The field paths from the checked object, e.g. "ScanConfiguration.FileFormat".</summary>
        Public SettingNames As New ArrayList
        ''' <summary>The values, in the order of SettingNames.</summary>
        Public SettingValues As New ArrayList
#End Region

#Region "メソッド"
        ''' <summary>True when every setting holds its value (letter case ignored).</summary>
        Public Function IsHit(ByVal objTarget As Object) As Boolean
            For intIndex As Integer = 0 To SettingNames.Count - 1
                If String.Compare(GetSettingValue(objTarget, CStr(SettingNames(intIndex))), CStr(SettingValues(intIndex)), True) <> 0 Then
                    Return False
                End If
            Next
            Return SettingNames.Count > 0
        End Function

        ''' <summary>The text of the field (or property) the path leads to from objTarget.</summary>
        Private Shared Function GetSettingValue(ByVal objTarget As Object, ByVal strPath As String) As String
            Const FLAGS As BindingFlags = BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase
            Dim objValue As Object = objTarget

            For Each strName As String In strPath.Split("."c)
                If objValue Is Nothing Then
                    Return ""
                End If
                Dim objField As FieldInfo = objValue.GetType().GetField(strName, FLAGS)
                If objField IsNot Nothing Then
                    objValue = objField.GetValue(objValue)
                Else
                    Dim objProperty As PropertyInfo = objValue.GetType().GetProperty(strName, FLAGS)
                    If objProperty Is Nothing Then
                        Throw New InvalidDataException(CDisableDefines.DEFINE_FILE_NAME & ": no setting " & strPath)
                    End If
                    objValue = objProperty.GetValue(objValue, Nothing)
                End If
            Next

            If objValue Is Nothing Then
                Return ""
            End If
            Return objValue.ToString()
        End Function
#End Region

    End Class

End Namespace
