' Stand-in for the managed SimConnect library's enums and received-message types: only those the
' program names, with the fields it reads.
Namespace Microsoft.FlightSimulator.SimConnect

    Public Enum SIMCONNECT_DATATYPE
        INVALID
        INT32
        INT64
        FLOAT32
        FLOAT64
        STRING8
        STRING32
        STRING64
        STRING128
        STRING256
    End Enum

    Public Enum SIMCONNECT_PERIOD
        NEVER
        ONCE
        VISUAL_FRAME
        SIM_FRAME
        SECOND
    End Enum

    Public Enum SIMCONNECT_DATA_REQUEST_FLAG
        [DEFAULT] = 0
        CHANGED = 1
        TAGGED = 2
    End Enum

    Public Enum SIMCONNECT_TEXT_TYPE
        SCROLL_BLACK
        SCROLL_WHITE
        SCROLL_RED
        SCROLL_GREEN
        SCROLL_BLUE
        SCROLL_YELLOW
        SCROLL_MAGENTA
        SCROLL_CYAN
        PRINT_BLACK = &H100
        PRINT_WHITE
        PRINT_RED
        PRINT_GREEN
        PRINT_BLUE
        PRINT_YELLOW
        PRINT_MAGENTA
        PRINT_CYAN
        MENU = &H200
    End Enum

    ''' <summary>
    ''' The real SIMCONNECT_RECV carries dwSize, dwVersion and dwID, which every received message
    ''' inherits; this one has no fields at all.
    ''' </summary>
    Public Class SIMCONNECT_RECV
    End Class

    Public Class SIMCONNECT_RECV_OPEN
        Inherits SIMCONNECT_RECV
    End Class

    Public Class SIMCONNECT_RECV_EXCEPTION
        Inherits SIMCONNECT_RECV
    End Class

    Public Class SIMCONNECT_RECV_EVENT
        Inherits SIMCONNECT_RECV
        Public uEventID As UInteger
        Public dwData As UInteger
    End Class

    Public Class SIMCONNECT_RECV_SIMOBJECT_DATA
        Inherits SIMCONNECT_RECV
        Public dwRequestID As UInteger
        Public dwData As Object()
    End Class

    Public Class SIMCONNECT_RECV_WEATHER_OBSERVATION
        Inherits SIMCONNECT_RECV
        Public dwRequestID As UInteger
        Public szMetar As String
    End Class

    Public Delegate Sub RecvOpenEventHandler(sender As SimConnect, data As SIMCONNECT_RECV_OPEN)
    Public Delegate Sub RecvQuitEventHandler(sender As SimConnect, data As SIMCONNECT_RECV)
    Public Delegate Sub RecvExceptionEventHandler(sender As SimConnect, data As SIMCONNECT_RECV_EXCEPTION)
    Public Delegate Sub RecvEventEventHandler(sender As SimConnect, data As SIMCONNECT_RECV_EVENT)
    Public Delegate Sub RecvSimobjectDataEventHandler(sender As SimConnect, data As SIMCONNECT_RECV_SIMOBJECT_DATA)
    Public Delegate Sub RecvWeatherObservationEventHandler(sender As SimConnect, data As SIMCONNECT_RECV_WEATHER_OBSERVATION)

End Namespace
