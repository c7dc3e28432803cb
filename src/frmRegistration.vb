Imports System.IO

Public Class frmRegistration

    Private Sub cmdRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRegister.Click
        'the code is checked by Form1_Load when the program starts next
        Dim outFile As StreamWriter
        outFile = New StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "reg.txt")
        outFile.Write(txtRegCode.Text)
        outFile.Close()
        MsgBox("Your registration code has been saved.  It will be checked when Get Folder Size starts next.", , "Registration")
        Me.Close()
    End Sub
End Class
