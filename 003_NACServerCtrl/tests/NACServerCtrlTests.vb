Imports NACServer_Ctrl

Public Class NACServerCtrlTests
    <Fact>
    Public Sub NumberOfBoardIsZeroWithoutServer()
        Dim nac As New NACServerCtrl()
        Assert.Equal(0, nac.NumberOfBoard())
    End Sub
End Class
