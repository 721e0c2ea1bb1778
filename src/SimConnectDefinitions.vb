Imports System.Runtime.InteropServices

''' <summary>
''' The aircraft data that initDataRequest asks for, its fields in the order of the
''' AddToDataDefinition calls there.
''' </summary>
<StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Ansi, Pack:=1)>
Public Structure Struct_dataaircraft
    <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=256)>
    Public title As String
    Public latitude As Double
    Public longitude As Double
    Public altitude As Double
    Public Velocity As Double
    Public Engine As Double
    Public Exitdoor As Double
    Public localtime As Double
    Public G_force As Double
    Public Plane_bank As Double
End Structure

' The data definition is added under StructDefinitions and requested under data_define_id: both
' name one definition, so they share one number.
Public Enum StructDefinitions
    Struct_dataaircraft = 0
End Enum

Public Enum data_define_id
    DEFINITION_DATAAIRCRAFT = 0
End Enum

' The data and weather handlers tell their replies apart by these request IDs.
Public Enum DataRequests
    Request_aircraft_state = 1
    Request_weather = 2
End Enum

' Client event IDs: the simulator reports hotkeys, menu picks and subscribed events under them.
Public Enum Event_id
    EVENT_PRESS_HOTKEYS = 1
    EVENT_MAIN_MENU = 2
    EVENT_MENU_FSXTHEMES = 3
    EVENT_MENU_ENV_SOUNDS = 4
    EVENT_MENU_VOLUME_MUSIC = 5
    EVENT_MENU_VOLUME_SOUNDS = 6
    EVENT_INFO = 7
    EVENT_SIM_STATE = 8
    EVENT_SOUND = 9
    EVENT_VIEW = 10
    EVENT_PAUSE = 11
    EVENT_UP = 12
    EVENT_BOARDING = 13
End Enum

Public Enum Group_id
    GROUP0
End Enum

Public Enum input_id
    INPUT0
End Enum
