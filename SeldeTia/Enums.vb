''' <summary>
''' The kinds of log entry. Log.WriteToTextLog writes the number as the first character of each
''' line, so the values stay single digits.
''' </summary>
Public Enum LogEntryType
    Info = 0
    InfoVerbose = 1
    Warning = 2
    [Error] = 3
End Enum

''' <summary>
''' A host's state after its last update, ordered so that a larger value is worse. The settings
''' file stores these names.
''' </summary>
Public Enum HostStatusEnum
    OK = 0
    Warning = 1
    [Error] = 2
End Enum

''' <summary>
''' The provider's three services: Dynamic DNS, Static DNS and Custom DNS. The settings file stores
''' these names.
''' </summary>
Public Enum SyreRioServiceEnum
    Syrerio = 0
    [Static] = 1
    Custom = 2
End Enum

''' <summary>
''' Settings.AutoStartMode: the index of ucOptions' Auto-Start Mode list.
''' </summary>
Public Enum StartupModeEnum
    Manual = 0
    WithWindows = 1
    AsService = 2
End Enum

''' <summary>
''' Settings.IPDetectMethod: the index of ucOptions' Detection Method list and of GetCurrentIP's cases.
''' </summary>
Public Enum IPDetectionMethodEnum
    WebDetect = 0
    Direct = 1
    Custom = 2
End Enum
