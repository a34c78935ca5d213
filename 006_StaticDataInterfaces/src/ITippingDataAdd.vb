' Lets a loader clear the records of one file type and then append TippingCalibrationRecord
' entries to it one call at a time.
Imports Support
Imports Support.DataFiles
Namespace Global.TeldeVio.DataFiles.Tipping

Public Interface ITippingDataAdd

    Sub ClearData(ByVal filetype As Global.Support.SharedSystemTypes.EFileTypes)
    Sub AddRecordToData(ByVal filetype As Global.Support.SharedSystemTypes.EFileTypes,
                        ByVal tippingCalibration As TippingTypes.TippingCalibrationRecord)

End Interface
End Namespace
