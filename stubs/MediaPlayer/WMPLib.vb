' Stand-in for the Windows Media Player type library (WMPLib, a Windows renderer): the
' interfaces whose members the lesson player calls.
Namespace Global.WMPLib

    Public Interface IWMPControls
        Sub play()
        Sub pause()
        Property currentPosition As Double
    End Interface

    Public Interface IWMPSettings
        Property volume As Integer
        Property rate As Double
    End Interface

    Public Interface IWMPMedia
        ReadOnly Property duration As Double
    End Interface

End Namespace
