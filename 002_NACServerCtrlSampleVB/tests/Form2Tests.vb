Imports System.IO
Imports NACServer_Ctrl
Imports NACServer_Ctrl_SampleVB

''' <summary>
''' The sample window against the stand-in NACServer (stubs/NACServer), with a window folder of
''' its own and two boards installed.
''' </summary>
Public Class Form2Tests
    <Fact>
    Public Sub StartUpListsTheBoardsAndListChangesReachTheServer()
        Dim repo As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../.."))
        Environment.SetEnvironmentVariable("NAC_DRIVE_C", Path.Combine(repo, "stubs/NACServer/bin/drive_c"))
        Environment.SetEnvironmentVariable("NAC_WINDOWS", Path.Combine(Path.GetTempPath(), "nac-windows-sample-vb-tests"))
        Environment.SetEnvironmentVariable("NAC_BOARDS", "2")
        Dim startDir As String = Directory.GetCurrentDirectory()
        Dim nac As New NACServerCtrl()
        Dim form As New Form2()
        Try
            form.Show()
            Application.DoEvents()
            Dim find = Function(name As String) form.Controls.Find(name, True)(0)

            CType(find("Button_Setup"), Button).PerformClick()
            Assert.Equal(1, nac.GetStatus())
            Assert.Equal("INT", find("comboRefBox1").Text)
            Assert.Equal("OFF", find("comboPIBox1").Text)
            Assert.True(find("labelBoard1").Enabled)
            Assert.False(find("labelBoard2").Enabled)
            Assert.Equal(0, CType(find("comboRefBox2"), ComboBox).Items.Count)

            CType(find("comboRefBox1"), ComboBox).SelectedIndex = 2
            CType(find("comboPIBox0"), ComboBox).SelectedIndex = 1
            Assert.Equal(2, nac.Get10MHzRef(1))
            Assert.Equal(0, nac.Get10MHzRef(0))
            Assert.Equal(1, nac.GetPiCircuit(0))

            CType(find("Button_Shutdown"), Button).PerformClick()
            Assert.Equal(0, nac.GetStatus())
        Finally
            nac.ShutDown()
            form.Close()
            Directory.SetCurrentDirectory(startDir)
        End Try
    End Sub
End Class
