Namespace ADtest
''' <summary>
''' Resolution of the XA20's calibration values: its Gold II core computes with 18 bits.
''' </summary>
Friend Enum CalibrationResultNod20
    Bit18 = 18
End Enum
End Namespace
