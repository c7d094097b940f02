Namespace Contracts

    Public Interface IProgressBar
    End Interface

    Public Interface ISwedishAccomodationGenerator
    End Interface

    Public Interface ISigCapture
    End Interface

    Public Interface IPOS_Crypto
    End Interface

End Namespace
