Imports System
Imports DRADEVIO.bt.psa.v2.Plugin.R1Ph30Plugin.Library
Namespace Utility
	''' <summary>
	''' 定数の定義を行います
	''' </summary>
	''' <remarks></remarks>
	Public Class CConst
		''' <summary>
		''' MFPデータの格納されたファイルの拡張子を提供します
		''' </summary>
		Public Shared MFP_FILE_EXT As String = "bin"

		''' <summary>
		''' MFPデータの格納されたファイルのフィルタを提供します
		''' </summary>
		Public Shared MFP_FILE_FILTER As String = "MFP Backup File (*.bin)|*.bin"

	End Class

End Namespace
