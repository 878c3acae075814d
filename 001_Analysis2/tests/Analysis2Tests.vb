Imports System.IO

Public Class Analysis2Tests
    ''' <summary>
    ''' Reads and writes as frmMain makes them: defaults for a missing file or an empty value, and
    ''' trace flags written as Boolean and read back into a Boolean.
    ''' </summary>
    <Fact>
    Public Sub IniGivesDefaultsAndKeepsWhatIsWritten()
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".ini")
        Try
            Dim ini As New ClsIni(path)
            Assert.Equal("127.0.0.1", ini.GetProfileString("SYSTEM", "IP", "127.0.0.1"))
            File.WriteAllText(path, "[STIMULUS]" & vbCrLf & "SPAN_UNIT=" & vbCrLf & "[TRACE]" & vbCrLf)
            Assert.Equal(1, Integer.Parse(ini.GetProfileString("STIMULUS", "SPAN_UNIT", "1")))

            ini.WriteProfileString("TRACE", "LOGMAG", False)
            ini.WriteProfileString("STIMULUS", "CENT_UNIT", "2")
            Dim logmag As Boolean = New ClsIni(path).GetProfileString("TRACE", "LOGMAG", True)
            Assert.False(logmag)
            Assert.Equal("2", New ClsIni(path).GetProfileString("STIMULUS", "CENT_UNIT", "1"))
        Finally
            File.Delete(path)
        End Try
    End Sub

    ''' <summary>
    ''' The main window takes IP, units and trace boxes from the INI file beside the executable and
    ''' writes a trace box change back.
    ''' </summary>
    <Fact>
    Public Sub MainWindowStartsFromIni()
        Dim path As String = IO.Path.ChangeExtension(Application.ExecutablePath, ".ini")
        File.WriteAllText(path, "[SYSTEM]" & vbCrLf & "IP=127.0.0.9" & vbCrLf & "[STIMULUS]" & vbCrLf & "SPAN_UNIT=3" & vbCrLf & "[TRACE]" & vbCrLf & "LINMAG=True" & vbCrLf)
        Dim frm As New frmMain
        Try
            frm.Show()
            Assert.Equal("127.0.0.9", frm.Controls.Find("Text_Connection_IP_Address", True)(0).Text)
            Assert.Equal("ppm", frm.Controls.Find("CmbBox_Stimulus_Span_Unit", True)(0).Text)
            Assert.True(CType(frm.Controls.Find("Chk_Trc_Linmag", True)(0), CheckBox).Checked)

            CType(frm.Controls.Find("Chk_Trc_Linmag", True)(0), CheckBox).Checked = False
            Assert.Equal("False", New ClsIni(path).GetProfileString("TRACE", "LINMAG", ""))
        Finally
            frm.Close()
            File.Delete(path)
        End Try
    End Sub
End Class
