' Checks an authentication counter object against its definition, stopping at the first value that
' fails. Values are checked in a fixed order: AuthNo, UserType, then the total, copy, print,
' scan/fax and size counter lists. The first failure writes its AUTH_COUNTER constant into the
' shared ErrorItem_AUTH_COUNTER and returns False at once. For failures inside a list, the failing
' index also goes into ErrorArrayPoint. Each list follows the same pattern: a missing list is
' taken as length zero, the length is checked against ArraySize, and only then is each element
' compared with one shared element definition.
Option Strict On
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Valid.Check
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Define.Objects.Auth


Namespace Define.Valid.UserAuth
    Public Class AuthCounter
          Inherits CommonCheck

        ''' <summary>
        ''' AuthCounterが設定可能かチェックを行う
        ''' </summary>
        ''' <param name="objCheckObject">AuthCounter</param>
        ''' <returns>True条件クリア・False条件不一致</returns>
        Public Overloads Shared Function Valid(ByVal objCheckObject As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthCounter, _
                                               ByVal objDefObject As CAuthCounter) As Boolean

            ' Unlike list-collecting validators, this method never clears or reads ErrorLists.
            ' Callers learn which field failed only from ErrorItem_AUTH_COUNTER and
            ' ErrorArrayPoint, and those are written only on the failing path.
            With objCheckObject

                ' AuthNo is checked first, so when it fails, nothing after it is examined.
                If chkDefineItem(.AuthNo, objDefObject.AuthNo) = False Then
                    ErrorItem_AUTH_COUNTER = Constant.Fixed.AUTH_COUNTER.AuthNo
                    Return False
                End If

                ' UserType is checked only after AuthNo has passed.
                If chkDefineItem(.UserType, objDefObject.UserType) = False Then
                    ErrorItem_AUTH_COUNTER = Constant.Fixed.AUTH_COUNTER.UserType
                    Return False
                End If

                ' When the total counter list is Nothing, the check passes only if the
                ' definition's ArraySize accepts "0". No elements are examined in that case.
                If .TotalCounterList Is Nothing Then
                    If chkDefineItem("0", objDefObject.TotalCounterList.ArraySize) = False Then
                        ErrorItem_AUTH_COUNTER = Constant.Fixed.AUTH_COUNTER.TotalCounterList_ArraySize
                        Return False
                    End If
                Else
                    ' A length mismatch returns before the loop and leaves ErrorArrayPoint
                    ' untouched. For example, five counters send "5" to be compared with
                    ' ArraySize.
                    If chkDefineItem(.TotalCounterList.Count.ToString(), objDefObject.TotalCounterList.ArraySize) = False Then
                        ErrorItem_AUTH_COUNTER = Constant.Fixed.AUTH_COUNTER.TotalCounterList_ArraySize
                        Return False
                    End If
                    Dim iCnt As Integer

                    ' Elements are visited from index 0 upward, so the lowest failing index is the
                    ' one reported.
                    For iCnt = 0 To .TotalCounterList.Count - 1 Step 1

                        ' Every element is compared with the single Counter definition of its
                        ' list, so all positions share the same CounterType rule.
                        If chkDefineItem(.TotalCounterList.Item(iCnt).CounterType, objDefObject.TotalCounterList.Counter.CounterType) = False Then
                            ErrorItem_AUTH_COUNTER = Constant.Fixed.AUTH_COUNTER.TotalCounterList_TotalCounter_CounterType
                            ' The index is written only for element failures. Callers should read
                            ' it only when the reported item is an element-level constant.
                            ErrorArrayPoint = iCnt
                            Return False
                        End If

                        ' Count is checked only after CounterType passes for the same element. A
                        ' bad type therefore hides a bad count on that element.
                        If chkDefineItem(.TotalCounterList.Item(iCnt).Count, objDefObject.TotalCounterList.Counter.Count) = False Then
                            ErrorItem_AUTH_COUNTER = Constant.Fixed.AUTH_COUNTER.TotalCounterList_TotalCounter_Count
                            ErrorArrayPoint = iCnt
                            Return False
                        End If

                    Next
                End If

                ' The copy counter list follows the same rules as the total list, with its own
                ' definition branch and CopyCounterList constants.
                If .CopyCounterList Is Nothing Then
                    If chkDefineItem("0", objDefObject.CopyCounterList.ArraySize) = False Then
                        ErrorItem_AUTH_COUNTER = Constant.Fixed.AUTH_COUNTER.CopyCounterList_ArraySize
                        Return False
                    End If
                Else
                    If chkDefineItem(.CopyCounterList.Count.ToString(), objDefObject.CopyCounterList.ArraySize) = False Then
                        ErrorItem_AUTH_COUNTER = Constant.Fixed.AUTH_COUNTER.CopyCounterList_ArraySize
                        Return False
                    End If
                    Dim iCnt As Integer

                    ' This loop is reached only when every total counter element passed, because
                    ' any earlier failure has already returned.
                    For iCnt = 0 To .CopyCounterList.Count - 1 Step 1

                        If chkDefineItem(.CopyCounterList.Item(iCnt).CounterType, objDefObject.CopyCounterList.Counter.CounterType) = False Then
                            ErrorItem_AUTH_COUNTER = Constant.Fixed.AUTH_COUNTER.CopyCounterList_CopyCounter_CounterType
                            ErrorArrayPoint = iCnt
                            Return False
                        End If

                        If chkDefineItem(.CopyCounterList.Item(iCnt).Count, objDefObject.CopyCounterList.Counter.Count) = False Then
                            ErrorItem_AUTH_COUNTER = Constant.Fixed.AUTH_COUNTER.CopyCounterList_CopyCounter_Count
                            ErrorArrayPoint = iCnt
                            Return False
                        End If

                    Next
                End If

                ' The print counter list repeats the missing-list, length and element checks with
                ' the PrintCounterList definition.
                If .PrintCounterList Is Nothing Then
                    If chkDefineItem("0", objDefObject.PrintCounterList.ArraySize) = False Then
                        ErrorItem_AUTH_COUNTER = Constant.Fixed.AUTH_COUNTER.PrintCounterList_ArraySize
                        Return False
                    End If
                Else
                    If chkDefineItem(.PrintCounterList.Count.ToString(), objDefObject.PrintCounterList.ArraySize) = False Then
                        ErrorItem_AUTH_COUNTER = Constant.Fixed.AUTH_COUNTER.PrintCounterList_ArraySize
                        Return False
                    End If
                    Dim iCnt As Integer

                    For iCnt = 0 To .PrintCounterList.Count - 1 Step 1

                        If chkDefineItem(.PrintCounterList.Item(iCnt).CounterType, objDefObject.PrintCounterList.Counter.CounterType) = False Then
                            ErrorItem_AUTH_COUNTER = Constant.Fixed.AUTH_COUNTER.PrintCounterList_PrintCounter_CounterType
                            ErrorArrayPoint = iCnt
                            Return False
                        End If

                        If chkDefineItem(.PrintCounterList.Item(iCnt).Count, objDefObject.PrintCounterList.Counter.Count) = False Then
                            ErrorItem_AUTH_COUNTER = Constant.Fixed.AUTH_COUNTER.PrintCounterList_PrintCounter_Count
                            ErrorArrayPoint = iCnt
                            Return False
                        End If

                    Next
                End If

                ' The scan/fax counter list is checked the same way, using the ScanFaxCounterList
                ' definition and constants.
                If .ScanFaxCounterList Is Nothing Then
                    If chkDefineItem("0", objDefObject.ScanFaxCounterList.ArraySize) = False Then
                        ErrorItem_AUTH_COUNTER = Constant.Fixed.AUTH_COUNTER.ScanFaxCounterList_ArraySize
                        Return False
                    End If
                Else

                    ' The length must match ArraySize before any scan/fax element is compared.
                    If chkDefineItem(.ScanFaxCounterList.Count.ToString(), objDefObject.ScanFaxCounterList.ArraySize) = False Then
                        ErrorItem_AUTH_COUNTER = Constant.Fixed.AUTH_COUNTER.ScanFaxCounterList_ArraySize
                        Return False
                    End If
                    Dim iCnt As Integer

                    For iCnt = 0 To .ScanFaxCounterList.Count - 1 Step 1

                        If chkDefineItem(.ScanFaxCounterList.Item(iCnt).CounterType, objDefObject.ScanFaxCounterList.Counter.CounterType) = False Then
                            ErrorItem_AUTH_COUNTER = Constant.Fixed.AUTH_COUNTER.ScanFaxCounterList_ScanFaxCounter_CounterType
                            ErrorArrayPoint = iCnt
                            Return False
                        End If

                        If chkDefineItem(.ScanFaxCounterList.Item(iCnt).Count, objDefObject.ScanFaxCounterList.Counter.Count) = False Then
                            ErrorItem_AUTH_COUNTER = Constant.Fixed.AUTH_COUNTER.ScanFaxCounterList_ScanFaxCounter_Count
                            ErrorArrayPoint = iCnt
                            Return False
                        End If

                    Next
                End If

                ' The size counter list is checked last, so it is validated only when every
                ' earlier list has passed.
                If .TotalSizeCounterList Is Nothing Then
                    If chkDefineItem("0", objDefObject.TotalSizeCounterList.ArraySize) = False Then
                        ErrorItem_AUTH_COUNTER = Constant.Fixed.AUTH_COUNTER.TotalSizeCounterList_ArraySize
                        Return False
                    End If
                Else
                    If chkDefineItem(.TotalSizeCounterList.Count.ToString(), objDefObject.TotalSizeCounterList.ArraySize) = False Then
                        ErrorItem_AUTH_COUNTER = Constant.Fixed.AUTH_COUNTER.TotalSizeCounterList_ArraySize
                        Return False
                    End If
                    Dim iCnt As Integer

                    For iCnt = 0 To .TotalSizeCounterList.Count - 1 Step 1

                        ' Size counters are keyed by SizeCode instead of CounterType. They are
                        ' checked against the SizeCounter element definition in the same
                        ' type-then-count order.
                        If chkDefineItem(.TotalSizeCounterList.Item(iCnt).SizeCode, objDefObject.TotalSizeCounterList.SizeCounter.SizeCode) = False Then
                            ErrorItem_AUTH_COUNTER = Constant.Fixed.AUTH_COUNTER.TotalSizeCounterList_SizeCounter_SizeCode
                            ErrorArrayPoint = iCnt
                            Return False
                        End If

                        If chkDefineItem(.TotalSizeCounterList.Item(iCnt).Count, objDefObject.TotalSizeCounterList.SizeCounter.Count) = False Then
                            ErrorItem_AUTH_COUNTER = Constant.Fixed.AUTH_COUNTER.TotalSizeCounterList_SizeCounter_Count
                            ErrorArrayPoint = iCnt
                            Return False
                        End If

                    Next
                End If
            End With
            ' Reaching this line means every check above passed. The shared error fields are not
            ' written on this path.
            Return True

        End Function


    End Class
End Namespace
