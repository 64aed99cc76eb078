Namespace Compiler

    ''' <summary>Type of the AlreVia Hardware.</summary>
    Public Enum HardwareSystemType
        ''' <summary>AlreVia PCI card.</summary>
        AlreViaCard

        ''' <summary>AlreVia Light16.</summary>
        AlreViaLight16

        ''' <summary>AlreVia Gold.</summary>
        AlreViaGold

        ''' <summary>AlreVia Gold II.</summary>
        AlreViaGoldII

        ''' <summary>AlreVia Pro.</summary>
        AlreViaPro

        ''' <summary>AlreVia Pro II.</summary>
        AlreViaProII

        ''' <summary>AlreVia X.</summary>
        AlreViaX
    End Enum

End Namespace
