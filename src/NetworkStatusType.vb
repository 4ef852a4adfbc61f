''' <summary>
''' Named network states; Normal is zero, so it is the default for unset variables.
''' </summary>
Public Enum NetworkStatusType
    Normal
    Disconnected
    CableUnplugged
    Unknown
    Down
    NoData
    Disabled
    Connecting
    Authenticating
End Enum
