' Five calibration modes numbered from zero; Aus is the default value.
Namespace ADtest
Public Enum CalibrationMode
    Aus
    Dac
    Adc
    WriteToFile
    RestoreFromFile
End Enum
End Namespace
