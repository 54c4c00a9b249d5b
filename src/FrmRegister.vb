Public Class FrmRegister

    Private Sub FrmRegister_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The serial code is built the same way CheckReg builds it.
        txtSerialNo.Text = Mid(GetDriveSerialNumberStr("C:") & "5F2737AD", 1, 8)
    End Sub

    Private Sub cmdRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRegister.Click
        ' Register writes the registration file only for the number that fits this serial code.
        Register(txtSerialNo.Text, UCase(Trim(txtRegNo.Text)))
        bRegistered = (CheckReg() <> 0)
        If bRegistered Then
            MsgBox("Registration Successful", MsgBoxStyle.OkOnly, "REGISTRATION")
        Else
            MsgBox("Registration Failed - the program stays in demo mode", MsgBoxStyle.OkOnly, "REGISTRATION")
        End If
        Me.Close()
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

End Class
