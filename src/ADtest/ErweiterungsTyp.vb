Namespace ADtest
''' <summary>
''' Bit values are reused across device families, e.g. &amp;H1 is GoldIIDA4, GoldCanHS and
''' XA20Da12Bit. Read a value only together with the system type; a name lookup cannot tell these
''' aliases apart.
''' </summary>
Public Enum ErweiterungsTyp
    None = 0

    GoldIIDA4 = &H1% 'Nur zum Upgraden auf GoldII
    GoldIIDA8 = &H2% 'Nur zum Upgraden auf GoldII
    GoldIICnt = &H4% 'Nur zum Upgraden auf GoldII
    GoldIICan = &H8% 'Nur zum Upgraden auf GoldII
    GoldIIStorage16 = &H10% 'Ist in der Gerätezeichenfolge enthalten
    GoldIIAnybus = &H20% 'Nur zum Upgraden auf GoldII
    GoldIICanType = &H40% 'Nur zum Upgraden auf GoldII
    GoldIIProfibus = &H80% 'Nur zum Upgraden auf GoldII
    GoldIIDeviceNet = &H100% 'Nur zum Upgraden auf GoldII
    GoldIICanHS = &H200% 'Nur zum Upgraden auf GoldII
    GoldIICanLS = &H400% 'Nur zum Upgraden auf GoldII

    GoldCanHS = &H1%
    GoldCanLS = &H2%
    GoldCO1 = &H4%
    GoldDA = &H8%
    GoldMem64 = &H10%

    Light16CO1 = &H40%
    Light16Dio1 = &H80%
    Light16Dio2 = &H20%
    Light16Dio3 = &H100%
    Light16Mem512K = &H200%

    XA20Da12Bit = 1
    XA20Da16Bit = 2
    XA20ADC = 4
    XA20LS = 8
    XA20TTL8 = &H10%
    XA20TTL32 = &H20%
    XA20Diff = &H40%
    XA20Comp = &H80%
    XA20SSI = &H100%
    XA20Any = &H200%
    XA20FIFO = &H400%
    XA20CANRS = &H800%
    XA20CNT1 = &H1000%
    XA20CNT2 = &H2000%
    XA20CNT3 = &H4000%
    XA20CNT4 = &H8000%
    XA20CNT5 = &H10000%
    XA20CNT6 = &H20000%
    XA20CNT7 = &H40000%
    XA20FLASH = &H80000%
    XA20MUX_Fast_Bit0 = &H100000%
    XA20MUX_Fast_Bit1 = &H200000%
    XA20F = &H400000%
    XA20M1 = &H800000%
    XA20M2 = &H1000000%
    XA20M4 = &H2000000%
End Enum
End Namespace
