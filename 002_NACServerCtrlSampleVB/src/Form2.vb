' Lets the user view and change two settings for each of up to eight boards through the
' NACServerCtrl object: a 10 MHz reference (INT, EXT, OPT20) and a PI circuit (OFF, ON). setup
' lists the combo boxes in board order, loads current values for the boards that are present and
' attaches the change handlers. NumRef and NumPI find the board from the sender's position in
' those lists and write the new choice back.
Imports NACServer_Ctrl

Public Class Form2
    Public mNac As NACServerCtrl = New NACServerCtrl()
    ''' <summary>
    ''' Position in alRef and alPI equals board number, and both handlers depend on this.
    ''' </summary>
    Public alRef As ArrayList = New ArrayList
    Public alPI As ArrayList = New ArrayList

    Private Sub Form2_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        setup(0)

    End Sub

    ''' <summary>
    ''' With a nonzero iniF every label is disabled and no board is read.
    ''' </summary>
    Private Sub setup(ByVal iniF As Integer)
        Dim cbRef() As ComboBox = New ComboBox() {Me.comboRefBox0, Me.comboRefBox1, Me.comboRefBox2, Me.comboRefBox3, _
            Me.comboRefBox4, Me.comboRefBox5, Me.comboRefBox6, Me.comboRefBox7}

        Dim cbPI() As ComboBox = New ComboBox() {Me.comboPIBox0, Me.comboPIBox1, Me.comboPIBox2, Me.comboPIBox3, _
            Me.comboPIBox4, Me.comboPIBox5, Me.comboPIBox6, Me.comboPIBox7}
        Dim lbBoard() As Label = New Label() {Me.labelBoard0, Me.labelBoard1, Me.labelBoard2, Me.labelBoard3, _
            Me.labelBoard4, Me.labelBoard5, Me.labelBoard6, Me.labelBoard7}
        Dim numBo As Integer = mNac.NumberOfBoard()
        ' A later call starts the lists again, so each box stands once at its board number.
        alRef.Clear()
        alPI.Clear()

        Dim ii As Integer

        For ii = 0 To 7

            alRef.Add(cbRef(ii))
            alPI.Add(cbPI(ii))

            lbBoard(ii).Text = String.Format("<#{0}>", ii)
            ' Only boards below NumberOfBoard are re-enabled, so with three boards only #0 to #2
            ' become active.
            lbBoard(ii).Enabled = False
            If iniF = 0 Then

                If ii < numBo Then
                    ' Items are added only once, so repeated setup calls do not duplicate the
                    ' choices.
                    If cbRef(ii).Items.Count = 0 Then
                        cbRef(ii).Items.AddRange(New Object() {"INT", "EXT", "OPT20"})
                        cbPI(ii).Items.AddRange(New Object() {"OFF", "ON"})
                    End If

                    Dim tmpR As Integer
                    Dim tmpP As Integer

                    tmpR = mNac.Get10MHzRef(ii)
                    tmpP = mNac.GetPiCircuit(ii)

                    ' The read value is used directly as the item index, so 1 selects EXT or ON.
                    cbRef(ii).SelectedIndex = tmpR
                    cbPI(ii).SelectedIndex = tmpP

                    lbBoard(ii).Enabled = True

                End If
            End If
        Next ii
        ' A handler attached by an earlier call is taken off first, so each change is sent once.
        For Each box As ComboBox In alRef
            RemoveHandler box.SelectedIndexChanged, AddressOf NumRef
            AddHandler box.SelectedIndexChanged, AddressOf NumRef
        Next

        For Each box As ComboBox In alPI
            RemoveHandler box.SelectedIndexChanged, AddressOf NumPI
            AddHandler box.SelectedIndexChanged, AddressOf NumPI
        Next
    End Sub
    Public Sub NumRef(ByVal sender As Object, ByVal e As EventArgs)
        Dim idx As Integer
        Dim state As Integer

        ' Box ii was added at position ii, so IndexOf yields its board number.
        idx = alRef.IndexOf(sender)
        state = CType(sender, ComboBox).SelectedIndex
        mNac.Set10MHzRef(idx, state)

    End Sub
    Public Sub NumPI(ByVal sender As Object, ByVal e As EventArgs)
        Dim idx As Integer
        Dim state As Integer

        idx = alPI.IndexOf(sender)
        state = CType(sender, ComboBox).SelectedIndex
        mNac.SetPiCircuit(idx, state)

    End Sub

    Private Sub Button_Setup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_Setup.Click
        Dim path As String = "C:\Program Files\MIRODEX\NACServer"

        ' StartUp runs before setup, so the board count and settings are read again.
        mNac.StartUp(path)
        setup(0)

    End Sub

    Private Sub Button_Shutdown_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_Shutdown.Click
        mNac.ShutDown()
    End Sub
End Class
