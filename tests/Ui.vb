Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program as it starts itself (My.Application) on a thread of its own, where the
''' default instances of its forms live, and runs the tests' actions there. The transmitter
''' stand-in is on Port (tests/run starts it); its signal file and log come from the environment.
''' </summary>
Public Module Ui
    Public Const Port As String = "/dev/ttyUSB9"
    Public Const OutputGain As Double = 0.00032 ' the stand-in's mA per count of 65535 - register
    Private Window As Main

    Public ReadOnly Property App As Main
        Get
            If Window Is Nothing Then
                Dim program As New Thread(Sub() Global.RTD_V5_GF.My.MyProject.Application.Run(New String() {}))
                program.SetApartmentState(ApartmentState.STA)
                program.IsBackground = True
                program.Start()
                Do Until Window IsNot Nothing AndAlso Window.IsHandleCreated AndAlso Window.Visible
                    Thread.Sleep(100)
                    Window = Application.OpenForms.OfType(Of Main)().FirstOrDefault()
                Loop
            End If
            Return Window
        End Get
    End Property

    ''' <summary>Runs the action on the program's thread; returns the message boxes it showed, closed.</summary>
    Public Function Act(ByVal action As Action) As List(Of String)
        Dim shown As New List(Of String)
        App.Invoke(Sub()
                       Dim closer As New Windows.Forms.Timer With {.Interval = 50}
                       AddHandler closer.Tick, Sub()
                                                   For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                                                       shown.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                                                       box.Close()
                                                   Next
                                               End Sub
                       closer.Start()
                       Try
                           action()
                       Finally
                           closer.Dispose()
                       End Try
                   End Sub)
        Return shown
    End Function

    ''' <summary>Raises a handler of the main window that no visible control reaches.</summary>
    Public Sub Raise(ByVal handler As String)
        GetType(Main).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(App, New Object() {Nothing, EventArgs.Empty})
    End Sub

    Public Sub Connect()
        Act(Sub()
                If App.SerialPort1.IsOpen Then Return
                App.CombCOM.SelectedItem = Port
                App.BtnCOM.PerformClick()
            End Sub)
    End Sub

    ''' <summary>Downloads a type with its table limits.</summary>
    Public Sub Download(ByVal type As Integer)
        Connect()
        Assert.Equal({"下载成功！"}, Act(Sub()
                                         App.CombType.SelectedIndex = (type + 1) Mod 11 ' a change brings the limits
                                         App.CombType.SelectedIndex = type
                                         App.BtnSetTypeInfo.PerformClick()
                                     End Sub))
    End Sub

    Public Sub Signal(ByVal ch0 As Integer, ByVal ch1 As Integer, ByVal jitter As Integer)
        File.WriteAllText(Environment.GetEnvironmentVariable("TRANSMITTER_SIGNAL"), $"ch0={ch0}{vbLf}ch1={ch1}{vbLf}jitter={jitter}{vbLf}")
    End Sub

    Public Function Log() As String()
        Return File.ReadAllLines(Environment.GetEnvironmentVariable("TRANSMITTER_LOG"))
    End Function

    ''' <summary>The output current that the stand-in drives now, in mA.</summary>
    Public Function Current() As Double
        Return Double.Parse(Log().Last(Function(l) l.StartsWith("I = ")).Split(" "c)(2), Globalization.CultureInfo.InvariantCulture)
    End Function
End Module
