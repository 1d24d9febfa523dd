' Builds the list of search-key choices for a combo box, picked by the device's market area. The
' one method creates fresh CComboBoxListItem objects on every call. Each item pairs a fixed key
' string with text looked up through CResource.GetResource, so the text follows the current
' resources while the keys stay constant. Nothing is cached or shared between calls.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Info
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v2.Library.Combo

Namespace Utility

    Public Class CDeviceInfo

        ''' <summary>
        ''' Returns a new ArrayList in insertion order: an optional NoSetting entry first, then the
        ''' keys for the market area. Example: Japan with blnAddNoSetting True gives 1 + 18 = 19
        ''' items, and any other area with False gives 9.
        ''' </summary>
        Public Shared Function GetSearchKeyItemList(ByVal objDeviceInfo As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice, ByVal blnAddNoSetting As Boolean) As ArrayList
            Dim objResultItems As New ArrayList

            With objResultItems
                ' The NoSetting entry gets an empty string as its text instead of a resource
                ' lookup, and is only added when the caller asks for it.
                If blnAddNoSetting Then
                    .Add(New CComboBoxListItem("NoSetting", ""))
                End If
                ' objDeviceInfo must not be Nothing, since WhatIsMyMarketArea is called on it
                ' before any check.
                Dim enumMarketAreaType As CEnumDefine.MarketAreaType = objDeviceInfo.WhatIsMyMarketArea()
                Select Case enumMarketAreaType
                    ' Japan gets nine extra keys, Aa through RaWa, placed ahead of the same Abc to
                    ' Other keys that every other area gets.
                    Case CEnumDefine.MarketAreaType.Japan
                        .Add(New CComboBoxListItem("Aa", Library.CResource.GetResource("SearchKey_Aa", "", "")))
                        .Add(New CComboBoxListItem("Ka", Library.CResource.GetResource("SearchKey_Ka", "", "")))
                        .Add(New CComboBoxListItem("Sa", Library.CResource.GetResource("SearchKey_Sa", "", "")))
                        .Add(New CComboBoxListItem("Ta", Library.CResource.GetResource("SearchKey_Ta", "", "")))
                        .Add(New CComboBoxListItem("Na", Library.CResource.GetResource("SearchKey_Na", "", "")))
                        .Add(New CComboBoxListItem("Ha", Library.CResource.GetResource("SearchKey_Ha", "", "")))
                        .Add(New CComboBoxListItem("Ma", Library.CResource.GetResource("SearchKey_Ma", "", "")))
                        .Add(New CComboBoxListItem("Ya", Library.CResource.GetResource("SearchKey_Ya", "", "")))
                        .Add(New CComboBoxListItem("RaWa", Library.CResource.GetResource("SearchKey_RaWa", "", "")))
                        .Add(New CComboBoxListItem("Abc", Library.CResource.GetResource("SearchKey_Abc", "", "")))
                        .Add(New CComboBoxListItem("Def", Library.CResource.GetResource("SearchKey_Def", "", "")))
                        .Add(New CComboBoxListItem("Ghi", Library.CResource.GetResource("SearchKey_Ghi", "", "")))
                        .Add(New CComboBoxListItem("Jkl", Library.CResource.GetResource("SearchKey_Jkl", "", "")))
                        .Add(New CComboBoxListItem("Mno", Library.CResource.GetResource("SearchKey_Mno", "", "")))
                        .Add(New CComboBoxListItem("Pqrs", Library.CResource.GetResource("SearchKey_Prqs", "", "")))
                        .Add(New CComboBoxListItem("Tuv", Library.CResource.GetResource("SearchKey_Tuv", "", "")))
                        .Add(New CComboBoxListItem("Wxyz", Library.CResource.GetResource("SearchKey_Wxyz", "", "")))
                        .Add(New CComboBoxListItem("Other", Library.CResource.GetResource("SearchKey_Other", "", "")))
                    ' Every market area other than Japan takes this branch, including any value
                    ' not named in the enum.
                    Case Else
                        .Add(New CComboBoxListItem("Abc", Library.CResource.GetResource("SearchKey_Abc", "", "")))
                        .Add(New CComboBoxListItem("Def", Library.CResource.GetResource("SearchKey_Def", "", "")))
                        .Add(New CComboBoxListItem("Ghi", Library.CResource.GetResource("SearchKey_Ghi", "", "")))
                        .Add(New CComboBoxListItem("Jkl", Library.CResource.GetResource("SearchKey_Jkl", "", "")))
                        .Add(New CComboBoxListItem("Mno", Library.CResource.GetResource("SearchKey_Mno", "", "")))
                        .Add(New CComboBoxListItem("Pqrs", Library.CResource.GetResource("SearchKey_Prqs", "", "")))
                        .Add(New CComboBoxListItem("Tuv", Library.CResource.GetResource("SearchKey_Tuv", "", "")))
                        .Add(New CComboBoxListItem("Wxyz", Library.CResource.GetResource("SearchKey_Wxyz", "", "")))
                        .Add(New CComboBoxListItem("Other", Library.CResource.GetResource("SearchKey_Other", "", "")))
                End Select
            End With

            ' The caller owns the returned list, and changing it does not affect later calls,
            ' which each build a new one.
            Return objResultItems
        End Function

    End Class
End Namespace
