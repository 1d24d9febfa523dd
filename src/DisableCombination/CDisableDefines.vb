Imports System.IO
Imports System.Xml

Namespace DisableCombination

    ''' <summary>
    ''' The combinations of settings that cannot go together, read from DEFINE_FILE_NAME in the
    ''' data folder. The file is an XML document: its root holds Define elements (attributes
    ''' Target, e.g. "ProgramKey", SendGroup and Model, empty or left out for any), each with Item
    ''' elements (attribute Message, the text shown when the item is hit) holding the Setting
    ''' elements (attributes Name, the field path from the checked object such as
    ''' "ScanConfiguration.FileFormat", and Value) that together make the forbidden combination.
    ''' With no file nothing is forbidden.
    ''' </summary>
    Public Class CDisableDefines

#Region "定数"
        ''' <summary>The combinations file, in the plug-in's data folder.</summary>
        Public Const DEFINE_FILE_NAME As String = "R1Ph30DisableCombination.xml"
#End Region

#Region "変数"
        ''' <summary>The Define elements of the file read last (CreateDisableDefine picks from them).</summary>
        Private Shared myDefineList As New ArrayList
#End Region

#Region "初期化"
        ''' <summary>Reads the combinations file of the data folder.</summary>
        Public Sub New(ByVal strDataFolderPath As String)
            Dim objDefineList As New ArrayList
            Dim strFileName As String = Path.Combine(strDataFolderPath, DEFINE_FILE_NAME)

            If File.Exists(strFileName) Then
                Dim objDocument As New XmlDocument
                objDocument.Load(strFileName)
                For Each objDefine As XmlElement In objDocument.DocumentElement.SelectNodes("Define")
                    objDefineList.Add(objDefine)
                Next
            End If

            myDefineList = objDefineList
        End Sub
#End Region

#Region "メソッド"
        ''' <summary>
        ''' The combinations that apply to a model, a kind of data (strTarget) and a send group,
        ''' from the file read last: those of every Define whose attributes match or are empty.
        ''' </summary>
        Public Shared Function CreateDisableDefine(ByVal strModel As String, ByVal strTarget As String, ByVal strSendGroup As String) As CDisableDefine
            Dim objDisableDefine As New CDisableDefine

            For Each objDefine As XmlElement In myDefineList
                If IsMatch(objDefine.GetAttribute("Model"), strModel) AndAlso _
                   IsMatch(objDefine.GetAttribute("Target"), strTarget) AndAlso _
                   IsMatch(objDefine.GetAttribute("SendGroup"), strSendGroup) Then
                    For Each objItem As XmlElement In objDefine.SelectNodes("Item")
                        objDisableDefine.Items.Add(CreateItem(objItem))
                    Next
                End If
            Next

            Return objDisableDefine
        End Function

        ''' <summary>The message shown for a forbidden combination that was hit.</summary>
        Public Function GetErrorMessage(ByVal objItem As CDisableDefineItem) As String
            Return objItem.Message
        End Function

        ''' <summary>An empty attribute applies to any value; otherwise the letter case is ignored.</summary>
        Private Shared Function IsMatch(ByVal strAttribute As String, ByVal strValue As String) As Boolean
            Return strAttribute = "" OrElse String.Compare(strAttribute, strValue, True) = 0
        End Function

        Private Shared Function CreateItem(ByVal objElement As XmlElement) As CDisableDefineItem
            Dim objItem As New CDisableDefineItem
            objItem.Message = objElement.GetAttribute("Message")
            For Each objSetting As XmlElement In objElement.SelectNodes("Setting")
                objItem.SettingNames.Add(objSetting.GetAttribute("Name"))
                objItem.SettingValues.Add(objSetting.GetAttribute("Value"))
            Next
            Return objItem
        End Function
#End Region

    End Class

End Namespace
