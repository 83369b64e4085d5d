''' <summary>
''' Opens the setup form for model codes 0 and 1: Form3 for code 0, Form4 for code 1. Form3 and
''' Form4 close this form when they open.
''' </summary>
Public Class Form2
    Inherits System.Windows.Forms.Form

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Form1 hides itself in its own Load, but a start form is shown after Load all the same.
        Form1.Close()

        Dim FileName_norleto As String = "\norleto_setting.ini"
        Dim FileName_norleto_bak As String = "\norleto_setting.bak"
        Dim FileName_system As String = "\system_setting.ini"
        Dim FileName_system_bak As String = "\system_setting.bak"
        Dim RetFileName As String = ""
        ' The same lookup order as Form1, Form3 and Form4.
        If Dir(FileName_norleto, vbHidden) = "" Then
            If Dir(FileName_norleto_bak, vbHidden) = "" Then
                If Dir(FileName_system, vbHidden) = "" Then
                    If Dir(FileName_system_bak, vbHidden) = "" Then
                    Else
                        RetFileName = FileName_system_bak
                    End If
                Else
                    RetFileName = FileName_system
                End If
            Else
                RetFileName = FileName_norleto_bak
            End If
        Else
            RetFileName = FileName_norleto
        End If

        FileOpen(1, RetFileName, OpenMode.Input)
        Dim firstLine As String = LineInput(1)
        FileClose(1)

        Select Case Mid(firstLine, 1, 1)
            Case "0"
                Form3.Show()
            Case "1"
                Form4.Show()
        End Select
    End Sub
End Class
