' Calibration states numbered implicitly from zero in declaration order, so None is 0 and
' KalRestoreFromGui is 30.
Namespace ADtest
Public Enum CalibrationState
    ''' <summary>
    ''' Adding or reordering members shifts every later number, which changes any stored or compared
    ''' numeric state.
    ''' </summary>
    None
    KalBereitFuerStart
    KalStartInit
    KalBereitFuerStartKanal
    KalStartKanalInit
    KalDacOffsetInit
    KalDacOffsetBestimmen
    KalDacOffsetSetzen
    KalDacGainMaxInit
    KalDacGainMaxBestimmen
    KalDacGainMinInit
    KalDacGainMinBestimmen
    KalDacGainSetzen
    KalEepromSchreiben
    KalUndoKanal
    KalUndoAlle
    KalAdcOffsetInit
    KalAdcOffsetUserInput
    KalAdcOffsetMeasure
    KalAdcOffsetCalculate
    KalAdcOffsetSet
    KalAdcGainMaxUserInput
    KalAdcGainMaxMeasure
    KalAdcGainMaxCalculate
    KalAdcGainMinUserInput
    KalAdcGainMinMeasure
    KalAdcGainMinCalculate
    KalAdcGainSet
    KalMessung
    KalFertig
    KalRestoreFromGui
End Enum
End Namespace
