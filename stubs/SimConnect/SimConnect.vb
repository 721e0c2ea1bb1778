' Stand-in for the flight simulator (FSX / Prepar3D) and its managed SimConnect library. Neither can
' be had here, so this class plays the simulator from a scenario file named by the environment
' variable SIMCONNECT_SCENARIO (see the README for its lines). As the real library does, it posts
' the user message number it was given to the window it was given for each queued message, and
' ReceiveMessage then raises the event of the oldest one. Each thing the simulator shows or sends
' is printed as one line on standard output.
Imports System.Globalization
Imports System.Reflection
Imports System.Windows.Forms

Namespace Microsoft.FlightSimulator.SimConnect

    Public Class SimConnect
        Implements IDisposable

        Public Const SIMCONNECT_GROUP_PRIORITY_HIGHEST As UInteger = 1

        Public Event OnRecvOpen As RecvOpenEventHandler
        Public Event OnRecvQuit As RecvQuitEventHandler
        ''' <summary>
        ''' OnRecvException is never raised here, whereas the real library raises it when the
        ''' simulator rejects a call, such as one naming an unknown datum or event.
        ''' </summary>
        Public Event OnRecvException As RecvExceptionEventHandler
        Public Event OnRecvEvent As RecvEventEventHandler
        Public Event OnRecvSimobjectData As RecvSimobjectDataEventHandler
        Public Event OnRecvWeatherObservation As RecvWeatherObservationEventHandler

        Private Class InputMapping
            Public Group As Integer
            Public Keys As String
            Public DownEvent As Integer
            Public DownValue As UInteger
        End Class

        Private Class DataRequest
            Public Request As Integer
            Public Define As Integer
            Public Every As Integer
            Public NextDue As Integer
        End Class

        ' Under Mono the internal XplatUI.PostMessage puts a message in a window's queue, as the
        ' Win32 PostMessage that the real library calls does.
        Private Shared ReadOnly _postMessage As MethodInfo = GetType(Control).Assembly.GetType("System.Windows.Forms.XplatUI").GetMethods(BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic).First(Function(m) m.Name = "PostMessage" AndAlso m.GetParameters().Length = 4 AndAlso m.GetParameters()(0).ParameterType Is GetType(IntPtr) AndAlso m.GetParameters()(1).ParameterType.IsEnum)

        Private ReadOnly _window As IntPtr
        Private ReadOnly _message As Integer
        Private ReadOnly _lines As New Queue(Of String)
        Private ReadOnly _queue As New Queue(Of SIMCONNECT_RECV)
        Private ReadOnly _timer As New Timer With {.Interval = 1000}
        Private _waitLeft As Integer
        Private _simTime As Integer
        Private _disposed As Boolean
        Private ReadOnly _datums As New Dictionary(Of Integer, List(Of KeyValuePair(Of String, SIMCONNECT_DATATYPE)))
        Private ReadOnly _structs As New Dictionary(Of Integer, Type)
        Private ReadOnly _simEvents As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly _notified As New HashSet(Of Integer)
        Private ReadOnly _inputs As New List(Of InputMapping)
        Private ReadOnly _inputGroupsOn As New HashSet(Of Integer)
        Private ReadOnly _systemEvents As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly _requests As New List(Of DataRequest)
        Private ReadOnly _variables As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Private _metar As String = ""
        Private _menuEvent As Integer
        Private _menuText As String

        Public Sub New(szName As String, hWnd As IntPtr, UserEventWin32 As UInteger, hEventHandle As Threading.WaitHandle, ConfigIndex As UInteger)
            Dim scenario As String = Environment.GetEnvironmentVariable("SIMCONNECT_SCENARIO")
            If String.IsNullOrEmpty(scenario) OrElse Not File.Exists(scenario) Then
                Throw New System.Runtime.InteropServices.COMException("No simulator is running: SIMCONNECT_SCENARIO names no scenario file.")
            End If
            For Each line As String In File.ReadAllLines(scenario)
                line = line.Trim()
                If line <> "" AndAlso Not line.StartsWith("#") Then _lines.Enqueue(line)
            Next
            _window = hWnd
            _message = CInt(UserEventWin32)
            AddHandler _timer.Tick, AddressOf Tick
            Show("connected: " & szName.Trim())
            Send(New SIMCONNECT_RECV_OPEN)
        End Sub

        Private Shared Sub Show(text As String)
            Console.WriteLine("SimConnect: " & text)
        End Sub

        Private Sub Send(message As SIMCONNECT_RECV)
            _queue.Enqueue(message)
            Dim msgType As Type = _postMessage.GetParameters()(1).ParameterType
            _postMessage.Invoke(Nothing, New Object() {_window, [Enum].ToObject(msgType, _message), IntPtr.Zero, IntPtr.Zero})
        End Sub

        Private Sub SendEvent(eventId As Integer, data As UInteger)
            Show("event " & eventId & " data " & data)
            Send(New SIMCONNECT_RECV_EVENT With {.uEventID = CUInt(eventId), .dwData = data})
        End Sub

        ''' <summary>Raises the event of the oldest queued message; once all are received, the scenario goes on.</summary>
        Public Sub ReceiveMessage()
            If _disposed OrElse _queue.Count = 0 Then Return
            Dim message As SIMCONNECT_RECV = _queue.Dequeue()
            If TypeOf message Is SIMCONNECT_RECV_OPEN Then
                RaiseEvent OnRecvOpen(Me, DirectCast(message, SIMCONNECT_RECV_OPEN))
            ElseIf TypeOf message Is SIMCONNECT_RECV_EVENT Then
                RaiseEvent OnRecvEvent(Me, DirectCast(message, SIMCONNECT_RECV_EVENT))
            ElseIf TypeOf message Is SIMCONNECT_RECV_SIMOBJECT_DATA Then
                RaiseEvent OnRecvSimobjectData(Me, DirectCast(message, SIMCONNECT_RECV_SIMOBJECT_DATA))
            ElseIf TypeOf message Is SIMCONNECT_RECV_WEATHER_OBSERVATION Then
                RaiseEvent OnRecvWeatherObservation(Me, DirectCast(message, SIMCONNECT_RECV_WEATHER_OBSERVATION))
            Else
                RaiseEvent OnRecvQuit(Me, message)
            End If
            If _queue.Count = 0 Then RunLines()
        End Sub

        Private Sub RunLines()
            While Not _disposed AndAlso _queue.Count = 0 AndAlso _waitLeft = 0 AndAlso _lines.Count > 0
                RunLine(_lines.Dequeue())
            End While
        End Sub

        Private Sub RunLine(line As String)
            Dim word As String = line.Split(" "c)(0)
            Dim rest As String = line.Substring(word.Length).Trim()
            Dim id As Integer
            Select Case word.ToLowerInvariant()
                Case "wait"
                    _waitLeft = CInt(Math.Ceiling(Double.Parse(rest, CultureInfo.InvariantCulture)))
                    If _waitLeft > 0 Then _timer.Start()
                Case "key"
                    Dim mapping As InputMapping = _inputs.FirstOrDefault(Function(i) String.Equals(i.Keys, rest, StringComparison.OrdinalIgnoreCase) AndAlso _inputGroupsOn.Contains(i.Group))
                    If mapping Is Nothing Then
                        Show("key " & rest & " is unmapped")
                    Else
                        SendEvent(mapping.DownEvent, mapping.DownValue)
                    End If
                Case "menu"
                    If _menuText Is Nothing Then
                        Show("menu " & rest & ": no menu on screen")
                    Else
                        _menuText = Nothing
                        SendEvent(_menuEvent, CUInt(rest) - 1UI)
                    End If
                Case "system"
                    Dim parts As String() = rest.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                    If _systemEvents.TryGetValue(parts(0), id) Then SendEvent(id, CUInt(parts(1)))
                Case "simevent"
                    If _simEvents.TryGetValue(rest, id) AndAlso _notified.Contains(id) Then SendEvent(id, 0)
                Case "set"
                    Dim equals As Integer = rest.IndexOf("="c)
                    _variables(rest.Substring(0, equals).Trim()) = rest.Substring(equals + 1).Trim()
                Case "metar"
                    _metar = rest
                Case "quit"
                    Show("quit")
                    Send(New SIMCONNECT_RECV)
                Case Else
                    Show("unknown scenario line: " & line)
            End Select
        End Sub

        ' One second of sim time: data requests that are due send.
        Private Sub Tick(sender As Object, e As EventArgs)
            _simTime += 1
            _waitLeft -= 1
            For Each request As DataRequest In _requests
                If _simTime >= request.NextDue Then
                    request.NextDue = _simTime + request.Every
                    SendData(request)
                End If
            Next
            If _waitLeft <= 0 Then
                _timer.Stop()
                _waitLeft = 0
                If _queue.Count = 0 Then RunLines()
            End If
        End Sub

        Private Sub SendData(request As DataRequest)
            Dim structType As Type = _structs(request.Define)
            ' Held as ValueType: an Object variable would hand each SetValue a copy of the struct.
            Dim value As ValueType = DirectCast(Activator.CreateInstance(structType), ValueType)
            Dim fields As FieldInfo() = structType.GetFields(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).OrderBy(Function(f) f.MetadataToken).ToArray()
            Dim datums As List(Of KeyValuePair(Of String, SIMCONNECT_DATATYPE)) = _datums(request.Define)
            Dim shown As New List(Of String)
            For i As Integer = 0 To Math.Min(fields.Length, datums.Count) - 1
                Dim text As String = Nothing
                _variables.TryGetValue(datums(i).Key, text)
                If datums(i).Value = SIMCONNECT_DATATYPE.FLOAT64 Then
                    fields(i).SetValue(value, If(text Is Nothing, 0.0, Double.Parse(text, CultureInfo.InvariantCulture)))
                Else
                    fields(i).SetValue(value, If(text, ""))
                End If
                shown.Add(datums(i).Key & "=" & Convert.ToString(fields(i).GetValue(value), CultureInfo.InvariantCulture))
            Next
            Show("data " & request.Request & ": " & String.Join(", ", shown))
            Send(New SIMCONNECT_RECV_SIMOBJECT_DATA With {.dwRequestID = CUInt(request.Request), .dwData = {value}})
        End Sub

        ''' <summary>
        ''' UnitsName, fEpsilon and DatumID are ignored and any datum name is accepted, while the
        ''' real library converts each value to UnitsName and reports an unknown name as an
        ''' exception; a datum the scenario never set comes out as 0 or an empty string.
        ''' </summary>
        Public Sub AddToDataDefinition(DefineID As [Enum], DatumName As String, UnitsName As String, DatumType As SIMCONNECT_DATATYPE, fEpsilon As Single, DatumID As UInteger)
            Dim define As Integer = Convert.ToInt32(DefineID)
            If Not _datums.ContainsKey(define) Then _datums(define) = New List(Of KeyValuePair(Of String, SIMCONNECT_DATATYPE))
            _datums(define).Add(New KeyValuePair(Of String, SIMCONNECT_DATATYPE)(DatumName, DatumType))
        End Sub

        Public Sub RegisterDataDefineStruct(Of T)(dwID As [Enum])
            _structs(Convert.ToInt32(dwID)) = GetType(T)
        End Sub

        Public Sub MapClientEventToSimEvent(EventID As [Enum], EventName As String)
            If EventName <> "" Then _simEvents(EventName) = Convert.ToInt32(EventID)
        End Sub

        ''' <summary>
        ''' The group and bMaskable are ignored: every event added here is reported, with none of
        ''' the group priority or masking the real library applies.
        ''' </summary>
        Public Sub AddClientEventToNotificationGroup(GroupID As [Enum], EventID As [Enum], bMaskable As Boolean)
            _notified.Add(Convert.ToInt32(EventID))
        End Sub

        ''' <summary>
        ''' Empty body: the priority is dropped, while the real library sets the order in which
        ''' groups receive their events.
        ''' </summary>
        Public Sub SetNotificationGroupPriority(GroupID As [Enum], uPriority As UInteger)
        End Sub

        ''' <summary>
        ''' Only the key-down side is kept: UpEventID and UpValue are ignored, so releasing a key
        ''' sends nothing, unlike the real library; szInputDefinition is matched as whole text,
        ''' ignoring case, against a scenario key line.
        ''' </summary>
        Public Sub MapInputEventToClientEvent(GroupID As [Enum], szInputDefinition As String, DownEventID As [Enum], DownValue As UInteger, UpEventID As [Enum], UpValue As UInteger, bMaskable As Boolean)
            _inputs.Add(New InputMapping With {.Group = Convert.ToInt32(GroupID), .Keys = szInputDefinition, .DownEvent = Convert.ToInt32(DownEventID), .DownValue = DownValue})
        End Sub

        Public Sub SetInputGroupState(GroupID As [Enum], dwState As UInteger)
            If dwState <> 0 Then _inputGroupsOn.Add(Convert.ToInt32(GroupID)) Else _inputGroupsOn.Remove(Convert.ToInt32(GroupID))
        End Sub

        Public Sub SubscribeToSystemEvent(EventID As [Enum], SystemEventName As String)
            _systemEvents(SystemEventName) = Convert.ToInt32(EventID)
        End Sub

        ''' <summary>
        ''' Only the SECOND period is served; any other period, NEVER included, adds or stops
        ''' nothing here, and ObjectID, Flags, origin and limit are ignored, so CHANGED still sends
        ''' every update.
        ''' </summary>
        Public Sub RequestDataOnSimObject(RequestID As [Enum], DefineID As [Enum], ObjectID As UInteger, Period As SIMCONNECT_PERIOD, Flags As SIMCONNECT_DATA_REQUEST_FLAG, origin As UInteger, interval As UInteger, limit As UInteger)
            If Period = SIMCONNECT_PERIOD.SECOND Then
                _requests.Add(New DataRequest With {.Request = Convert.ToInt32(RequestID), .Define = Convert.ToInt32(DefineID), .Every = CInt(interval) + 1, .NextDue = _simTime})
            End If
        End Sub

        ''' <summary>
        ''' lat and lon are ignored: the reply holds the scenario's last metar line, empty before
        ''' one, rather than a report from the station nearest that point.
        ''' </summary>
        Public Sub WeatherRequestObservationAtNearestStation(RequestID As [Enum], lat As Single, lon As Single)
            Show("weather " & Convert.ToInt32(RequestID) & ": " & _metar)
            Send(New SIMCONNECT_RECV_WEATHER_OBSERVATION With {.dwRequestID = Convert.ToUInt32(RequestID), .szMetar = _metar})
        End Sub

        ''' <summary>A MENU text shows that menu (title, prompt, items, separated by Chr(0)); Chr(0) alone removes the menu of that event. Other types are messages.</summary>
        Public Sub Text(type As SIMCONNECT_TEXT_TYPE, fTimeSeconds As Single, EventID As [Enum], pDataSet As Object)
            Dim id As Integer = Convert.ToInt32(EventID)
            Dim content As String = CStr(pDataSet)
            If type <> SIMCONNECT_TEXT_TYPE.MENU Then
                Show("message: " & content)
            ElseIf content = ChrW(0) Then
                If _menuText IsNot Nothing AndAlso _menuEvent = id Then
                    _menuText = Nothing
                    Show("menu " & id & " removed")
                End If
            Else
                _menuEvent = id
                _menuText = content
                Dim parts As String() = content.Split(ChrW(0))
                Dim items As New List(Of String)
                For i As Integer = 2 To parts.Length - 1
                    items.Add((i - 1) & ". " & parts(i))
                Next
                Show("menu " & id & ": " & parts(0) & " | " & parts(1) & " | " & String.Join(" | ", items))
            End If
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If _disposed Then Return
            _disposed = True
            _timer.Dispose()
            _queue.Clear()
            _lines.Clear()
            Show("disconnected")
        End Sub
    End Class

End Namespace
