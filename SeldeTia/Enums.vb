Imports System.Xml.Serialization

''' <summary>
''' The kinds of log entry. SyreRioManager logs under the first names and ucLog colours by the lt
''' names; each pair is one value. Log.WriteToTextLog writes the number as the first character of
''' each line, so the values stay single digits.
''' </summary>
Public Enum LogEntryType
    Info = 0
    InfoVerbose = 1
    Warning = 2
    [Error] = 3

    ltInformation = Info
    ltProgress = InfoVerbose
    ltWarning = Warning
    ltError = [Error]
End Enum

''' <summary>
''' A host's state after its last update, ordered so that a larger value is worse. The other names
''' are the same three states as MainFrame and frmHost call them; they are left out of the settings
''' file, which stores the first names.
''' </summary>
Public Enum HostStatusEnum
    OK = 0
    Warning = 1
    [Error] = 2

    <XmlIgnore()> NO_CHANGE_NEEDED = OK
    <XmlIgnore()> UPDATE_NEEDED = Warning
    <XmlIgnore()> UPDATE_ERROR = [Error]
    <XmlIgnore()> Failed = [Error]
End Enum

''' <summary>
''' The provider's three services, under SyreRioManager's names and ucHome's.
''' </summary>
Public Enum SyreRioServiceEnum
    Syrerio = 0
    [Static] = 1
    Custom = 2

    <XmlIgnore()> SyreRio_DynamicDNS = Syrerio
    <XmlIgnore()> SyreRio_StaticDNS = [Static]
    <XmlIgnore()> SyreRio_CustomDNS = Custom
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
