' Holds one log record (a type, a timestamp and a message) in public fields, which the constructor
' fills and the properties read and write directly.
Option Explicit On

Imports System

Public Class LogEntry

    Public m_Type As LogEntryType
    Public m_Time As System.DateTime
    Public m_Msg As String

#Region " Constructors "
    ''' <summary>
    ''' Stores the three arguments as given, with no checks.
    ''' </summary>
    Public Sub New(ByVal eType As LogEntryType, ByVal dTime As System.DateTime, ByVal sMsg As String)
        m_Type = eType
        m_Time = dTime
        m_Msg = sMsg
    End Sub
#End Region

#Region " Properties "

    ''' <summary>
    ''' Exposes the LogEntryType field as an Integer, relying on implicit conversion in both
    ''' directions.
    ''' </summary>
    Public Property EntryType() As Integer
        Get
            Return m_Type
        End Get
        Set(ByVal Value As Integer)
            m_Type = Value
        End Set
    End Property

    Public Property MsgTime() As System.DateTime
        Get
            Return m_Time
        End Get
        Set(ByVal Value As System.DateTime)
            m_Time = Value
        End Set
    End Property

    Public Property Message() As String
        Get
            Return m_Msg
        End Get
        Set(ByVal Value As String)
            m_Msg = Value
        End Set
    End Property

#End Region

End Class
