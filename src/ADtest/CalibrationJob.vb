' Named calibration jobs, numbered from zero, with None as the default value.
Namespace ADtest
Public Enum CalibrationJob
    None
    SetMode
    SetState
    GetState
    SetOffset
    SetGain
    SetUInDigit
    SetUInVolt
    SetDacChannel
    SetAdcNumber
    GetValues
    GetCalibrationCoreData
    SetCalibrationCoreData
End Enum
End Namespace
