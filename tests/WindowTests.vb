Imports System.Globalization

' One test a job, through the main window that the program itself creates, against the stand-in.
Public Class WindowTests
    Private Const Unstable As Integer = 100000 ' jitter in counts

    <Fact>
    Public Sub ProgramOpensItsMainWindowAsTheDefaultInstance()
        Dim defaultInstance As Main = Nothing
        ' Default form instances belong to the program's thread, so the instance is fetched inside
        ' Act.
        Act(Sub() defaultInstance = Global.RTD_V5_GF.My.MyProject.Forms.Main)
        Assert.Same(App, defaultInstance)
        Assert.Equal("智能一体化温度变送器", App.Text)
    End Sub

    <Fact>
    Public Sub PortOpensAndClosesAndTypeAndRangeAreRead()
        Assert.Contains(Port, App.CombCOM.Items.Cast(Of String)())
        Connect()
        Assert.True(App.SerialPort1.IsOpen)
        ' With the port open, the same button closes it and changes its caption back.
        Act(Sub() App.BtnCOM.PerformClick())
        Assert.False(App.SerialPort1.IsOpen)
        Assert.Equal("连接", App.BtnCOM.Text)
        Connect()
        Assert.Equal("断开", App.BtnCOM.Text)
        ' An empty list means the read showed no message box.
        Assert.Empty(Act(Sub() App.BtnReadTypeInfo.PerformClick()))
        Assert.Equal("读取成功！", App.LabStatus.Text)
        Assert.True(App.CombType.SelectedIndex >= 0)
    End Sub

    <Fact>
    Public Sub DownloadedTypeAndRangeAreHeldAndReadBack()
        Connect()
        ' Type 4 with range -50 to 500 is downloaded. The selection is then set to 0, so the later
        ' read has to bring 4 back from the transmitter.
        Assert.Equal({"下载成功！"}, Act(Sub()
                                         App.CombType.SelectedIndex = 4
                                         App.TxtRangeLow.Text = "-50" : App.TxtRangeHigh.Text = "500"
                                         App.BtnSetTypeInfo.PerformClick()
                                         App.CombType.SelectedIndex = 0
                                         App.BtnReadTypeInfo.PerformClick()
                                     End Sub))
        Assert.Equal(4, App.CombType.SelectedIndex)
        Assert.Equal("-50.0", App.TxtRangeLow.Text)
        Assert.Equal("500.0", App.TxtRangeHigh.Text)

        ' In ℉ the boxes, the table limits, the download and the read-back all take ℉.
        Dim ranges As New List(Of String)
        ' Records both range boxes after each step, on the program's thread inside Act.
        Dim boxes = Sub() ranges.Add(App.TxtRangeLow.Text & " " & App.TxtRangeHigh.Text)
        Assert.Equal({"下载成功！"}, Act(Sub()
                                         Try
                                             ' In ℉, -50 and 500 ℃ become -58 and 932, since -50 ×
                                             ' 1.8 + 32 = -58.
                                             App.CombUnit.SelectedIndex = 1 : boxes()
                                             ' The table limits of type 10, -200 to 400 ℃, show as
                                             ' -328 and 752 ℉.
                                             App.CombType.SelectedIndex = 10 : boxes()
                                             App.TxtRangeLow.Text = "-58" : App.TxtRangeHigh.Text = "392"
                                             App.BtnSetTypeInfo.PerformClick()
                                             App.BtnReadTypeInfo.PerformClick() : boxes()
                                         Finally
                                             ' The Finally restores ℃ even if a click throws. 392
                                             ' ℉ turns back into (392 - 32) / 1.8 = 200 ℃.
                                             App.CombUnit.SelectedIndex = 0 : boxes()
                                         End Try
                                     End Sub))
        Assert.Equal({"-58.0 932.0", "-328.0 752.0", "-58.0 392.0", "-50.0 200.0"}, ranges)
    End Sub

    <Fact>
    Public Sub DownloadSendsNoRangeThatIsBadOrTheTableLimits()
        Assert.Equal({"请选择分度号！"}, Act(Sub()
                                           ' A new window with no type chosen refuses the download
                                           ' before anything is sent. Using disposes that window
                                           ' afterwards.
                                           Using fresh As New Main()
                                               fresh.Show()
                                               fresh.BtnSetTypeInfo.PerformClick()
                                           End Using
                                       End Sub))
        Connect()
        Dim rangeFrames = Function() Log().Count(Function(line) line.StartsWith("> 01-06-00-08"))
        Dim sent As Integer = rangeFrames()
        ' Type 0's table runs from -200 to 850. The three cases are a low limit not below the high
        ' one, a low limit under -200 and a high limit over 850.
        For Each bad In {("100", "100", "温度量程下限必须小于温度量程上限！"), ("-201", "100", "设定量程小于最小量程！"), ("0", "851", "设定量程大于最大量程！")}
            Assert.Equal({bad.Item3}, Act(Sub()
                                              App.CombType.SelectedIndex = 0
                                              App.TxtRangeLow.Text = bad.Item1 : App.TxtRangeHigh.Text = bad.Item2
                                              App.BtnSetTypeInfo.PerformClick()
                                          End Sub))
        Next
        Download(0)
        ' An unchanged count shows that neither the rejected ranges nor the download at the table
        ' limits sent a range frame.
        Assert.Equal(sent, rangeFrames())
    End Sub

    <Fact>
    Public Sub ATypeBringsItsTableLimitsAndItsCalibrationSteps()
        Act(Sub() App.CombType.SelectedIndex = 10)
        Assert.Equal("-200.0", App.TxtRangeLow.Text)
        Assert.Equal("400.0", App.TxtRangeHigh.Text)
        Download(6)
        Assert.True(App.GrpStep41.Enabled AndAlso App.GrpStep43.Enabled)
        Assert.False(App.GrpStep42.Visible)
        Download(1)
        Assert.True(App.GrpStep42.Enabled AndAlso App.GrpStep42.Visible)
        Assert.False(App.GrpStep41.Visible OrElse App.GrpStep43.Visible)
    End Sub

    <Fact>
    Public Sub CurrentLoopPointsAreCalibratedToTheIdealCurrent()
        Connect()
        For Each point In {(0, 4.0), (1, 20.0)}
            Act(Sub() App.CombIout.SelectedIndex = point.Item1)
            Dim measured As Double = Current()
            ' 2 mA is too far from the driven current to be accepted as a measurement.
            Assert.Equal({"请检查实际电流是否有误！"}, Act(Sub()
                                                          App.TxtRealI.Text = "2"
                                                          App.BtnCalibrationIout.PerformClick()
                                                      End Sub))
            Assert.Empty(Act(Sub()
                                 App.TxtRealI.Text = measured.ToString(CultureInfo.InvariantCulture)
                                 App.BtnCalibrationIout.PerformClick()
                             End Sub))
            Assert.Equal(point.Item2, Current(), 0.001)
        Next
        Assert.Empty(Act(Sub() App.BtnCalibrationOut.PerformClick()))
        Assert.Equal("完成校正，数据更新成功！", App.LabStatus.Text)
        ' Leaving calibration clears the chosen point.
        Assert.Equal(-1, App.CombIout.SelectedIndex)
    End Sub

    <Fact>
    Public Sub OutputTestDrivesTheChosenCurrent()
        Connect()
        Act(Sub() App.CombIout.SelectedIndex = 1)
        Dim at20 As Double = Current()
        Act(Sub() App.CombIout.SelectedIndex = 0)
        Dim at4 As Double = Current()
        Act(Sub()
                ' Enters output-test mode through a handler that no visible control reaches.
                Raise("BtnStatasIoutTest_Click")
                App.Rad12mA.Checked = True
            End Sub)
        Assert.Equal("12.0", App.TxtIoutValue.Text)
        Assert.Empty(Act(Sub() App.BtnIoutTest.PerformClick()))
        Assert.Equal((at4 + at20) / 2, Current(), 0.001)
        ' 20.2 lies outside the accepted 3.85 to 20.1 mA.
        Assert.Equal({"请输入3.85mA-20.1mA之间的值。"}, Act(Sub()
                                                           App.TxtIoutValue.Text = "20.2"
                                                           App.BtnIoutTest.PerformClick()
                                                       End Sub))
        Act(Sub() App.BtnStatasCalibration.PerformClick())
        ' Back in calibration mode, calibration is enabled and the output test is disabled.
        Assert.True(App.BtnCalibrationIout.Enabled AndAlso Not App.BtnIoutTest.Enabled)
        Act(Sub() App.BtnCalibrationOut.PerformClick())
    End Sub

    <Fact>
    Public Sub ThermocoupleZeroAndGainMakeTheReading50mV()
        Download(6)
        ' Zero calibration at 1234 counts makes ch0 - zero equal 0, so the reading is 0.000 mV.
        Signal(1234, 1000, 0)
        Assert.Empty(Act(Sub() App.BtnCalibration_0V.PerformClick()))
        Assert.Equal("0.000", App.TxtShowV.Text)
        Signal(1234 + 400000, 1000, 0)
        ' The gain must make the 400000 counts above zero equal 50 mV, so scale = 50 / 400000 =
        ' 0.000125. The default 0.00025 would read 100 mV.
        Assert.Empty(Act(Sub() App.BtnCalibration_50V.PerformClick()))
        Assert.Equal("50.000", App.TxtShowV.Text)
        Signal(1234, 1000, Unstable)
        Assert.Equal({"信号不稳定，请检查后继续！"}, Act(Sub() App.BtnCalibration_0V.PerformClick()))
    End Sub

    <Fact>
    Public Sub ResistanceCalibrationMakesTheReadingTheReferenceResistor()
        ' At 300000 counts, calibration sets the reading to the reference resistor of the
        ' downloaded type: 100 Ω for type 0 and 2000 Ω for type 2.
        Signal(300000, 1000, 0)
        For Each type In {(0, "100.00"), (2, "2000.00")}
            Download(type.Item1)
            Assert.Empty(Act(Sub() App.BtnSetOhms.PerformClick()))
            Assert.Equal(type.Item2, App.TxtShow100Ohms.Text)
        Next
    End Sub

    <Fact>
    Public Sub CompensationTemperatureIsCalibratedToTheEnteredValue()
        Download(6)
        Signal(0, 1200, 0)
        Assert.Empty(Act(Sub()
                             ' Clearing the box before reading back means 31.5 can only come from
                             ' the transmitter's stored factor and offset.
                             App.TxtBCTemp.Text = "31.5"
                             App.BtnCalibrationBCTemp.PerformClick()
                             App.TxtBCTemp.Text = ""
                             App.BtnReadBCTemp.PerformClick()
                         End Sub))
        Assert.Equal("31.5", App.TxtBCTemp.Text)
    End Sub

    <Fact>
    Public Sub MonitoringPollsTheReadingsAndLocksTheOtherJobs()
        Act(Sub() If App.SerialPort1.IsOpen Then App.BtnCOM.PerformClick())
        ' Monitoring cannot start while the port is closed.
        Assert.Equal({"请打开串口!"}, Act(Sub() App.BtnStart.PerformClick()))
        Download(6)
        Signal(100000, 1000, 0)
        Act(Sub()
                ' The boxes are emptied so that the asserts see values the polling wrote.
                App.TxtShowMainValue.Text = "" : App.TxtShowMainTemp.Text = "" : App.TxtShowBCTemp.Text = ""
                App.BtnStart.PerformClick()
            End Sub)
        ' Sleeping outside Act leaves the program's thread free to poll and update the boxes.
        Thread.Sleep(1500)
        Dim first As String = App.TxtShowMainValue.Text
        Assert.NotEqual("", App.TxtShowMainTemp.Text)
        Assert.NotEqual("", App.TxtShowBCTemp.Text)
        Signal(200000, 1000, 0)
        Thread.Sleep(1500)
        ' Doubling ch0 must change the shown value, which proves the readings refresh.
        Assert.NotEqual(first, App.TxtShowMainValue.Text)
        For Each handler In {"BtnReadTypeInfo_Click", "BtnSetTypeInfo_Click", "BtnCalibration_0V_Click", "BtnCalibration_50V_Click", "BtnSetOhms_Click", "BtnCalibrationBCTemp_Click", "BtnReadParam_Click"}
            ' The handlers are raised through reflection, so they are reached even if their
            ' buttons can't be clicked while monitoring runs.
            Assert.Equal({"请先退出实时状态监测再试。"}, Act(Sub() Raise(handler)))
        Next
        Act(Sub() App.BtnStop.PerformClick())
        Thread.Sleep(1000)
        Assert.True(App.BtnStart.Enabled)

        ' Closing the port ends monitoring too.
        Act(Sub() App.BtnStart.PerformClick())
        Dim closed As Boolean = False
        Do Until closed
            ' Waits until the timer is running, then closes the port in the same call so the close
            ' happens during monitoring.
            Act(Sub() If App.Timer1.Enabled Then App.BtnCOM.PerformClick() : closed = True)
        Loop
        Thread.Sleep(1000)
        Assert.True(App.BtnStart.Enabled AndAlso Not App.Timer1.Enabled)
    End Sub

    <Fact>
    Public Sub ParameterViewShowsWhatTheTransmitterHolds()
        Download(6)
        Signal(300000, 1000, 0)
        Act(Sub()
                App.BtnReadV.PerformClick()
                App.BtnReadBCTemp.PerformClick()
                App.CombIout.SelectedIndex = 0
            End Sub)
        Dim at4 As Double = Current()
        Act(Sub() App.CombIout.SelectedIndex = 1)
        Dim at20 As Double = Current()
        Dim view As ParamForm = Nothing
        Assert.Empty(Act(Sub()
                             ' Leaving calibration comes first, so the view is opened with no
                             ' calibration in progress.
                             App.BtnCalibrationOut.PerformClick()
                             App.BtnReadParam.PerformClick()
                             view = Global.RTD_V5_GF.My.MyProject.Forms.ParamForm
                             For Each button In {view.BtnReadScale, view.BtnReadZeroADC, view.BtnReadBCparam, view.BtnReadPWMD, view.BtnReadPWMx}
                                 button.PerformClick()
                             Next
                         End Sub))
        Assert.Equal(CDbl(App.TxtShowV.Text), CDbl(view.TxtScale.Text) * (300000 - CInt(view.TxtZeroADC.Text)), 0.001)
        ' The compensation reading equals factor × ch1 + offset, with ch1 at 1000.
        Assert.Equal(CDbl(App.TxtBCTemp.Text), CDbl(view.TxtBCscale.Text) * 1000 + CDbl(view.TxtBCoffset.Text), 0.06)
        Assert.Equal(at4, CInt(view.TxtPWM_D4.Text) * OutputGain, 0.0001)
        Assert.Equal(at20, CInt(view.TxtPWM_D20.Text) * OutputGain, 0.0001)
        ' The output register still holds the 20 mA point chosen before leaving calibration.
        Assert.Equal(at20, CInt(view.TxtPWMx.Text) * OutputGain, 0.0001)
        Act(Sub() view.Close())
    End Sub

    <Fact>
    Public Sub AnUnansweredFrameTimesOut()
        Connect()
        Dim waited As Stopwatch = Stopwatch.StartNew()
        Assert.Equal({"传感器类型读取失败！"}, Act(Sub()
                                                App.MachAddr = 2
                                                Try
                                                    App.BtnReadTypeInfo.PerformClick()
                                                Finally
                                                    App.MachAddr = 1
                                                End Try
                                            End Sub))
        Assert.Equal("数据接收超时！", App.LabStatus.Text)
        ' The elapsed time must fall within 5.0 to 5.4 s.
        Assert.InRange(waited.Elapsed.TotalSeconds, 5.0, 5.4) ' the 5 s timeout, not a count of sleeps
    End Sub
End Class
