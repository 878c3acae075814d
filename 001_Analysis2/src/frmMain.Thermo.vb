' Puts the product, serial number and thermometer reading of the Bna entry at BdId into the form's
' title bar.
Option Explicit On
Option Strict On


Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Public Sub Disp_Thermo()

        ' If there is no entry, the title is left as it is.
        If (Not (Bna(BdId) Is Nothing)) Then

            Dim str_id As String = String.Format("Board #{0} : {1} / {2} ", BdId, Bna(BdId).IdenInfo.BnaProduct, Bna(BdId).IdenInfo.BnaSirial)

            ' For example, a reading of 36.5 is shown as 36.50.
            Dim head As String = String.Format("{0:#0.00}", Bna(BdId).Thermometer)

            SyncLock Me
                Me.Text = String.Format("{0} [ {1}   heat : {2}℃ ]", strAppName, str_id, head)
            End SyncLock

        End If

    End Sub

End Class
