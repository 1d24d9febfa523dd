Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common

Namespace GUI.MdiChild.AdminSetting.Common.ErrorList
''' <summary>
''' The edit state of the administrator setting items whose screen has not been opened.
''' CParameterInfo asks it for the state of such a tree node.
''' </summary>
Public Class CErrorItemCollection

    Public Sub New()
    End Sub

    ''' <summary>
    ''' The edit state of one administrator tree item. An item whose screen was never opened has
    ''' not been edited.
    ''' </summary>
    Public Function GetEditFlag(ByVal enmFunctionItem As CR1Ph30PluginTypes.FunctionTreeNodeType) As CEnumDefine.EEditFlag
        Return CEnumDefine.EEditFlag.NoEditData
    End Function

End Class
End Namespace
