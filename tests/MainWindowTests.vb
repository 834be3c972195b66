Public Class MainWindowTests

    <Fact>
    Public Sub Start_reads_prisatec_ini()
        Run(Sub()
                Assert.True(Forms.frmMain.Visible)
                Assert.Equal(100.0, Values.turn_count_L1)
                Assert.Equal(1755, Values.joint_data_last(0))
            End Sub)
    End Sub

    <Fact>
    Public Sub Connect_shows_battery_voltage()
        Readings()
        Connect()
        Run(Sub() Assert.Equal("7.8", Forms.frmMain.Label_batt.Text))
    End Sub

    <Fact>
    Public Sub Temperature_comes_through_sensor_table()
        Readings("thermistor,256")
        Connect()
        Run(Sub()
                Click(Forms.frmMain, "Button3_Click")
                Assert.Equal("25.0", Forms.frmMain.txtTmpature.Text)
            End Sub)
    End Sub
End Class
