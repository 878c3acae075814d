Public Class frmAdapter
    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click
        Chk_Bit0.Checked = True
        Chk_Bit1.Checked = False
        Chk_Bit2.Checked = False
        ' Each box whose state changes has already called PioOut through its CheckedChanged
        ' handler, so PioOut may run several times here; this last call makes sure the value is
        ' written even when no box changed.
        PioOut()
    End Sub

    ''' <summary>
    ''' Sets the low three bits to pattern 2, with only Bit1 on; bits 3 to 7 keep whatever their
    ''' boxes show.
    ''' </summary>
    Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4.Click
        Chk_Bit0.Checked = False
        Chk_Bit1.Checked = True
        Chk_Bit2.Checked = False
        PioOut()
    End Sub

    ''' <summary>
    ''' Low three bits become pattern 3 (Bit0 and Bit1 on).
    ''' </summary>
    Private Sub PictureBox5_Click(sender As Object, e As EventArgs) Handles PictureBox5.Click
        Chk_Bit0.Checked = True
        Chk_Bit1.Checked = True
        Chk_Bit2.Checked = False
        PioOut()
    End Sub

    ''' <summary>
    ''' Low three bits become pattern 4 (only Bit2 on).
    ''' </summary>
    Private Sub PictureBox6_Click(sender As Object, e As EventArgs) Handles PictureBox6.Click
        Chk_Bit0.Checked = False
        Chk_Bit1.Checked = False
        Chk_Bit2.Checked = True
        PioOut()
    End Sub

    ''' <summary>
    ''' Clears bits 0 to 2, giving pattern 0 in the low three bits.
    ''' </summary>
    Private Sub PictureBox7_Click(sender As Object, e As EventArgs) Handles PictureBox7.Click
        Chk_Bit0.Checked = False
        Chk_Bit1.Checked = False
        Chk_Bit2.Checked = False
        PioOut()
    End Sub

    ''' <summary>
    ''' Same low-bit pattern 1 as PictureBox3.
    ''' </summary>
    Private Sub PictureBox8_Click(sender As Object, e As EventArgs) Handles PictureBox8.Click
        Chk_Bit0.Checked = True
        Chk_Bit1.Checked = False
        Chk_Bit2.Checked = False
        PioOut()
    End Sub

    ''' <summary>
    ''' Packs the eight check boxes into one value in which box n adds 2^n, so the result lies
    ''' between 0 and 255; for example, Bit0 and Bit2 checked give 1 + 4 = 5.
    ''' </summary>
    Private Sub PioOut()
        Dim bi As Integer
        bi = 0
        ' Because bi starts at zero, the clearing branch leaves it unchanged, and only the setting
        ' branch has an effect.
        bi = If(Chk_Bit0.Checked, bi Or 2 ^ 0, bi And Not Convert.ToInt32(2 ^ (0)))
        bi = If(Chk_Bit1.Checked, bi Or 2 ^ 1, bi And Not Convert.ToInt32(2 ^ (1)))
        bi = If(Chk_Bit2.Checked, bi Or 2 ^ 2, bi And Not Convert.ToInt32(2 ^ (2)))
        bi = If(Chk_Bit3.Checked, bi Or 2 ^ 3, bi And Not Convert.ToInt32(2 ^ (3)))
        bi = If(Chk_Bit4.Checked, bi Or 2 ^ 4, bi And Not Convert.ToInt32(2 ^ (4)))
        bi = If(Chk_Bit5.Checked, bi Or 2 ^ 5, bi And Not Convert.ToInt32(2 ^ (5)))
        bi = If(Chk_Bit6.Checked, bi Or 2 ^ 6, bi And Not Convert.ToInt32(2 ^ (6)))
        bi = If(Chk_Bit7.Checked, bi Or 2 ^ 7, bi And Not Convert.ToInt32(2 ^ (7)))
        ' Overwrites the whole PIO value of the entry at index BdId on every call.
        Bna(BdId).PIO = bi
    End Sub

    ''' <summary>
    ''' Each box handler rebuilds the full value from all eight boxes instead of toggling one bit.
    ''' </summary>
    Private Sub Chk_Bit0_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Bit0.CheckedChanged
        PioOut()
    End Sub

    Private Sub Chk_Bit1_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Bit1.CheckedChanged
        PioOut()
    End Sub

    Private Sub Chk_Bit2_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Bit2.CheckedChanged
        PioOut()
    End Sub

    Private Sub Chk_Bit3_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Bit3.CheckedChanged
        PioOut()
    End Sub

    Private Sub Chk_Bit4_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Bit4.CheckedChanged
        PioOut()
    End Sub

    Private Sub Chk_Bit5_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Bit5.CheckedChanged
        PioOut()
    End Sub

    Private Sub Chk_Bit6_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Bit6.CheckedChanged
        PioOut()
    End Sub

    Private Sub Chk_Bit7_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Bit7.CheckedChanged
        PioOut()
    End Sub
End Class
