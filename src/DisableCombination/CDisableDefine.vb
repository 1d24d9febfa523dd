Namespace DisableCombination

    ''' <summary>
    ''' The forbidden combinations that apply to one kind of data and send group
    ''' (CDisableDefines.CreateDisableDefine).
    ''' </summary>
    Public Class CDisableDefine

#Region "変数"
        ''' <summary>The forbidden combinations (CDisableDefineItem).</summary>
        Public Items As New ArrayList
#End Region

#Region "メソッド"
        ''' <summary>The forbidden combinations (CDisableDefineItem) the program key's settings hit.</summary>
        Public Function CheckCombination(ByVal objProgramKey As DataObjectV23.Device.Address.CProgramKey) As ArrayList
            Dim objHitList As New ArrayList
            For Each objItem As CDisableDefineItem In Items
                If objItem.IsHit(objProgramKey) Then
                    objHitList.Add(objItem)
                End If
            Next
            Return objHitList
        End Function
#End Region

    End Class

End Namespace
