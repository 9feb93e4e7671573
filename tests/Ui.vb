Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs every test's window work on one thread with a message loop, as the program has, so that
''' the default form instances (Form1, Preference …) are the same ones from test to test.
''' </summary>
Module Ui
    Private Host As Control

    Sub Run(ByVal work As Action)
        If Host Is Nothing Then
            Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
            Dim ready As New ManualResetEvent(False)
            Dim loopThread As New Thread(Sub()
                                             Host = New Control
                                             Host.Handle.ToString()
                                             ready.Set()
                                             Application.Run()
                                         End Sub)
            loopThread.IsBackground = True
            loopThread.SetApartmentState(ApartmentState.STA)
            loopThread.Start()
            ready.WaitOne()
        End If
        Host.Invoke(work)
    End Sub

    ''' <summary>
    ''' Handles the window messages until the condition holds, for at most the given seconds.
    ''' </summary>
    Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Double = 5) As Boolean
        Dim until As Date = Now.AddSeconds(seconds)
        While Not condition() AndAlso Now < until
            Application.DoEvents()
            Thread.Sleep(20)
        End While
        Return condition()
    End Function

    ''' <summary>
    ''' The stored value of one preference, as Dorvatra reads it.
    ''' </summary>
    Function Pref(ByVal name As String) As String
        Return New TeltaBex.PrefrenceHandller().GetPrefValue(name, name)
    End Function

    ''' <summary>
    ''' Clicks the middle of the control with the mouse, at its place on the screen: a control that
    ''' its window cuts off gets no click. Waits out the double-click time, so that a next click is
    ''' a click of its own.
    ''' </summary>
    Sub Click(ByVal target As Control)
        MouseOn(target, New Point(target.Width \ 2, target.Height \ 2), "sleep 0.2 click 1 sleep 0.6")
    End Sub

    ''' <summary>
    ''' Presses the mouse button (xdotool's number) with the key over the first word of the control.
    ''' </summary>
    Function PressOn(ByVal target As Control, ByVal button As String, ByVal key As String) As String
        Return Gesture(target, "keydown " & key & " sleep 0.2 click " & button & " sleep 0.2 keyup " & key)
    End Function

    ''' <summary>
    ''' Moves the mouse onto the first word of the control and goes on with the xdotool action, as
    ''' a user would; returns what the monitor wrote of the capture's failure: without a browser
    ''' engine, Form1.ReciveCapturedDataFromDll finds no page. Empty when no capture came.
    ''' </summary>
    Function Gesture(ByVal target As Control, ByVal action As String) As String
        Dim failures As New StringWriter
        Dim errorOutput As TextWriter = Console.Error
        Console.SetError(failures)
        MouseOn(target, New Point(4, target.Height \ 2), action)
        WaitFor(Function() failures.ToString <> "", 1)
        Console.SetError(errorOutput)
        Return failures.ToString
    End Function

    ''' <summary>
    ''' Raises the control's window above the others, moves the mouse in from the screen's corner to
    ''' the point of the control and goes on with the xdotool action.
    ''' </summary>
    Private Sub MouseOn(ByVal target As Control, ByVal point As Point, ByVal action As String)
        target.FindForm().Activate()
        WaitFor(Function() False, 0.3)
        Dim p As Point = target.PointToScreen(point)
        Dim xdotool As Process = Process.Start("xdotool", "mousemove 0 0 sleep 0.2 mousemove " & p.X & " " & p.Y & " " & action)
        WaitFor(Function() xdotool.HasExited, 10)
    End Sub

    ''' <summary>
    ''' Writes Preference.xml where both programs read it, with the given values in PrefrenceHandller's shape.
    ''' </summary>
    Sub StorePrefs(Optional ByVal Mouse As String = "Right", Optional ByVal Key As String = "Ctrl", Optional ByVal Hover As String = "No", Optional ByVal Seconds As String = "0", Optional ByVal StartUp As String = "No", Optional ByVal UserId As String = "")
        File.WriteAllText("Preference.xml", "<Root><Software_Languege>English</Software_Languege><Mouse_Button>" & Mouse & "</Mouse_Button><Keyboard_Button>" & Key & "</Keyboard_Button><By_Mouse_Hover>" & Hover & "</By_Mouse_Hover><Mouse_Hover_Seconds>" & Seconds & "</Mouse_Hover_Seconds><Computer_StartUp>" & StartUp & "</Computer_StartUp><Languege_Pair>en-he</Languege_Pair><FaceBook_UserId>fb1</FaceBook_UserId><Dorvatra_UserId>" & UserId & "</Dorvatra_UserId></Root>")
    End Sub
End Module
