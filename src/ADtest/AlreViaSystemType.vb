Namespace ADtest
''' <summary>The AlreVia systems, which can be driven by the AlreVia 5.0 driver.</summary>
Public Enum AlreViaSystemType
    ''' <summary>Unknown AlreVia system</summary>
    Unbekannt = 0
    ''' <summary>AlreVia-Gold Rev.A</summary>
    GoldRevA = 1
    ''' <summary>AlreVia-Gold Rev.B</summary>
    GoldRevB = 2
    ''' <summary>AlreVia-Light16 Rev.A</summary>
    Light16RevA = 5
    ''' <summary>AlreVia-Light16 Rev.B</summary>
    Light16RevB = 6
    ''' <summary>AlreVia-Pro (T9)</summary>
    ProT9 = 11
    ''' <summary>AlreVia-Pro (T10)</summary>
    ProT10 = 15
    ''' <summary>AlreVia-Pro II (T11)</summary>
    ProT11 = 20
    ''' <summary>AlreVia-Gold II</summary>
    GoldII = 21
    ''' <summary>AlreVia-XA Rev.A</summary>
    XA20RevA = 22
    ''' <summary>AlreVia-Pro II (T12)</summary>
    ProT12 = 23
    ''' <summary>AlreVia-Gold III</summary>
    GoldIII = 24

End Enum
End Namespace
