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

		''' <summary>
		''' The editors of the program-key detail dialogs, one per list row. The scan members keep
		''' the numbers 1 to 22 in this order: FScanSetting shows a row's editor by that number.
		''' </summary>
		Public Enum TypeProgramKey As Integer
			ctlResolution = 1
			ctlFileFormat = 2
			ctlDuplexMode = 3
			ctlOriginalImage = 4
			ctlAutoColor = 5
			ctlDensity = 6
			ctlBackDensity = 7
			ctlBrightness = 8
			ctlSize = 9
			ctlOrientation = 10
			ctlFillImage = 11
			ctlBindDirection = 12
			ctlSpecial = 13
			ctlThick = 14
			ctlBookCopy = 15
			ctlPageCopy = 16
			ctlZoom = 17
			ctlDividedReading = 18
			ctlNegPosReverse = 19
			ctlNoImageAreaErase = 20
			ctlErase = 21
			ctlStamp = 22
			ctlEmail = 23
			ctlFileName = 24
			ctlEmailTitle = 25
			ctlEmailContent = 26
			ctlQuickSend = 27
			ctlPollingSend = 28
			ctlFCode = 29
			ctlPassWordSend = 30
			ctlTime = 31
		End Enum

		''' <summary>
		''' The editors of the administrator setting screens (fax settings), one per list row.
		''' </summary>
		Public Enum TypeAdminSetting As Integer
			ctlFaxID = 1
			ctlFaxIdName = 2
			ctlTtiInfo = 3
			ctlRtiInfo = 4
			ctlDialType = 5
			ctlReceiveType = 6
			ctlNumberOfReceive = 7
			ctlNumberOfRedial = 8
			ctlIntervalOfRedial = 9
			ctlAutoCircuitChange = 10
			ctlAnsweringDevice = 11
			ctlSoundEnable = 12
			ctlSoundVolume = 13
		End Enum

	End Class

End Namespace
