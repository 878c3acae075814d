Imports System.IO
Imports NACServer_Ctrl

''' <summary>
''' Drives the stand-in NACServer (stubs/NACServer) through NACServerCtrl, as the samples do, with a
''' window folder of its own and three boards installed.
''' </summary>
Public Class NACServerCtrlTests
    Implements IDisposable

    Private ReadOnly nac As New NACServerCtrl()
    Private ReadOnly startDir As String = Directory.GetCurrentDirectory()
    Private path As String = "C:\Program Files\MIRODEX\NACServer"

    Public Sub New()
        Dim repo As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../.."))
        Environment.SetEnvironmentVariable("NAC_DRIVE_C", IO.Path.Combine(repo, "stubs/NACServer/bin/drive_c"))
        Environment.SetEnvironmentVariable("NAC_WINDOWS", IO.Path.Combine(IO.Path.GetTempPath(), "nac-windows-tests"))
        Environment.SetEnvironmentVariable("NAC_BOARDS", "3")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        nac.ShutDown()
        For b As Integer = 0 To 2
            nac.ShutDown2(b)
        Next
    End Sub

    <Fact>
    Public Sub StartUpStartsTheServerOnceAndShutDownStopsIt()
        Assert.Equal(0, nac.GetStatus())
        Assert.Equal(-1, nac.StartUp(path))
        ' The caller is back in its own folder.
        Assert.Equal(startDir, Directory.GetCurrentDirectory())
        Assert.Equal(1, nac.GetStatus())
        Assert.Equal(-1, nac.StartUp(path))
        Assert.Equal(-1, nac.ShutDown())
        Assert.Equal(0, nac.GetStatus())
    End Sub

    <Fact>
    Public Sub StartUp2WithOptionStartsOneServer()
        Assert.Equal(-1, nac.StartUp2(path, "-d"))
        Assert.Equal(3, nac.NumberOfBoard())
        ' A second server, had one been started, has its window up by now.
        Threading.Thread.Sleep(1000)
        Assert.Equal(-1, nac.ShutDown())
        Assert.Equal(0, nac.GetStatus())
    End Sub

    <Fact>
    Public Sub BoardServersAnswerForTheirBoardOnly()
        Assert.Equal(-1, nac.StartUp3(path, 1))
        Assert.Equal(-1, nac.StartUp4(path, 2, "/d"))
        Assert.Equal(startDir, Directory.GetCurrentDirectory())
        Assert.Equal(0, nac.GetStatus())
        Assert.Equal(1, nac.GetStatus2(2))
        Assert.Equal(0, nac.GetStatus2(0))
        ' With no common server window, each call falls back to the board's own window.
        Assert.Equal(-1, nac.Set10MHzRef(2, 1))
        Assert.Equal(1, nac.Get10MHzRef(2))
        Assert.Equal(0, nac.Get10MHzRef(1))
        Assert.Equal(-1, nac.Get10MHzRef(0))
        Assert.Equal(0, nac.SetPiCircuit(0, 1))
        Assert.Equal(2, nac.NumberOfBoard())
        Assert.Equal(-1, nac.ToTaskbar2(1))
        Assert.Equal(-1, nac.ShutDown2(1))
        Assert.Equal(0, nac.GetStatus2(1))
        Assert.Equal(1, nac.NumberOfBoard())
    End Sub

    <Fact>
    Public Sub TenMHzReferenceIsKeptPerBoardAndBadValuesAreRefused()
        nac.StartUp(path)
        Assert.Equal(-1, nac.Set10MHzRef(1, 2))
        Assert.Equal(2, nac.Get10MHzRef(1))
        Assert.Equal(0, nac.Get10MHzRef(0))
        Assert.Equal(0, nac.Set10MHzRef(1, 3))
        Assert.Equal(0, nac.Set10MHzRef(5, 0))
        Assert.Equal(2, nac.Get10MHzRef(1))
        Assert.Equal(-1, nac.Get10MHzRef(5))
    End Sub

    <Fact>
    Public Sub PiCircuitChangeShowsAMessageThatMsgCloseDismisses()
        nac.StartUp(path)
        Assert.Equal(-1, nac.SetPiCircuit(0, 1))
        Assert.Equal(1, nac.GetPiCircuit(0))
        Assert.Equal(0, nac.SetPiCircuit(0, 2))
        Assert.Equal(0, nac.PiCircuit_MsgClose())
        Assert.Equal(-1, nac.PiCircuit_MsgClose())
        Assert.Equal(1, nac.GetPiCircuit(0))
    End Sub

    <Fact>
    Public Sub ToTaskbarNeedsTheServerWindow()
        Assert.Equal(0, nac.ToTaskbar())
        nac.StartUp(path)
        Assert.Equal(-1, nac.ToTaskbar())
        Assert.Equal(1, nac.GetStatus())
    End Sub

    <Fact>
    Public Sub WithoutServerCallsReportAbsence()
        Assert.Equal(0, nac.NumberOfBoard())
        Assert.Equal(-1, nac.Get10MHzRef(0))
        Assert.Equal(-1, nac.GetPiCircuit(0))
        Assert.Equal(0, nac.Set10MHzRef(0, 0))
        Assert.Equal(0, nac.SetPiCircuit(0, 0))
        Assert.Equal(-1, nac.ShutDown())
        Assert.Equal(-1, nac.ShutDown2(0))
    End Sub

    <Fact>
    Public Sub ShowAboutDlgShowsTheLibraryNameUntilOK()
        Dim shown As String = Nothing
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       If TypeOf f Is dlgAbout Then
                                           shown = f.Text
                                           timer.Stop()
                                           f.AcceptButton.PerformClick()
                                           Exit For
                                       End If
                                   Next
                               End Sub
        timer.Start()
        nac.ShowAboutDlg()
        Assert.Equal("About NACServerCtrl", shown)
    End Sub
End Class
