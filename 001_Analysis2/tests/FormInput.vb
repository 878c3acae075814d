Imports System.Reflection

''' <summary>
''' What the window tests share: finding a control by name, raising its events as a user does,
''' and closing the board connections the tests opened.
''' </summary>
Friend Module FormInput

    Friend Function Ctl(Of T As Control)(frm As Form, name As String) As T
        Return CType(frm.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Raises an event of a control as a user action does (OnClick, OnKeyDown, ...).</summary>
    Friend Sub Raise(c As Control, method As String, e As EventArgs)
        GetType(Control).GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
    End Sub

    ''' <summary>Types text into a box and presses Enter.</summary>
    Friend Sub Enter(frm As Form, name As String, text As String)
        Dim tb As Control = Ctl(Of Control)(frm, name)
        tb.Text = text
        Raise(tb, "OnKeyDown", New KeyEventArgs(Keys.Enter))
    End Sub

    Friend Sub CloseBoards()
        For i As Integer = 0 To Bna.Length - 1
            If Bna(i) IsNot Nothing Then Bna(i).Close()
            Bna(i) = Nothing
        Next
        BdId = 0
    End Sub
End Module
