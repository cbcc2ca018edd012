' Provides a shared helper that scans running processes for an executable and can activate, close
' or kill the first match, plus handlers for closing the form and for English captions. Closing
' the form releases the KHPE1 component and the Cn connection, then clears frmMain.xAktiveForm.
' Res changes captions only when Sprache is "e"; otherwise the designer texts stay.
Option Explicit On
Partial Public Class frmPE
    Inherits System.Windows.Forms.Form

    Public WithEvents KHPE1 As Dorsatix.KHPE50.KHPE


    Public Shared Function IsAppRunning(ByVal sFilename As String, _
         Optional ByVal bCompareFullPath As Boolean = False, _
         Optional ByVal nAction As eActionState = eActionState.DoNothing) As Boolean

        Dim bRet As Boolean
        ' Loop thru. the running processes
        For Each myProces As Process In Process.GetProcesses()
            Try
                ' Reading MainModule throws for processes the caller cannot inspect, and the outer
                ' Catch skips those so the scan goes on.
                Dim sName As String = myProces.MainModule.FileName.ToLower( _
                                         )
                ' Without a full-path comparison, the name must follow a backslash. For example,
                ' "app.exe" matches "c:\tools\app.exe" because "\app.exe" is found at index 8.
                bRet = If(bCompareFullPath, sName = sFilename.ToLower(), _
                                            sName.IndexOf("\" & sFilename.ToLower()) > 0)

                ' The first matching process ends the search. It returns True even with DoNothing,
                ' but returns False if the requested action throws.
                If bRet Then
                    Try
                        If nAction = eActionState.DoActivate Then
                            AppActivate(myProces.MainWindowTitle)
                        ElseIf nAction = eActionState.DoClose Then
                            myProces.CloseMainWindow()
                        ElseIf nAction = eActionState.DoKill Then
                            myProces.Kill()
                        End If
                        Return True
                    Catch ex As Exception
                        Return False
                    End Try
                End If
            Catch ex As Exception
                ' Ignore MainModule exceptions
            End Try
        Next
        Return False
    End Function

    Private Sub frmPE_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Resume Next lets every cleanup step run even if an earlier one fails, for example when
        ' Cn is already Nothing.
        On Error Resume Next
        Me.KHPE1.Dispose()
        Me.Cn.Close()
        Me.Cn = Nothing
        My.Forms.frmMain.xAktiveForm = ""

    End Sub

    Sub Res()
        ' Only English is handled here.
        If Sprache = "e" Then
            Me.Text = "Printer settings"

            Me.Label1.Text = "Print to"
            Me.Label2.Text = "Paper size"
            Me.Label3.Text = "Orientation"

            Me.Label10.Text = "Pagewidth"
            Me.Label10.Text = "Pageheight"
            Me.Label10.Text = "Is not supported by all printers"
            Me.CheckBox1.Text = "Black / White Print"
            Me.Label8.Text = "Font size (9)"
            Me.Label5.Text = "Margin Left/Right (mm)"
            Me.Label9.Text = "Adjust Row Height"
            Me.Label7.Text = "Adjust column width"
            Me.CBLogo.Text = "Print your 'Logo'"
            Me.ToolTip1.SetToolTip(Me.CBLogo, "The logo image must be located in the Program folder." & vbNewLine & _
                                   "File name: Logo.jpg" & vbNewLine & _
                                   "Image size: 200 x 200 pixels max")
            Me.btnDruckenStarten.Text = "Preview / &Print"
            Me.btnDruckSpeichern.Text = "&Save Settings"
            Me.ToolTip1.SetToolTip(Me.btnDruckSpeichern, "Save print settings")
            Me.Button1.Text = "&Cancel"
            Me.ToolTip1.SetToolTip(Me.Button1, "Close printer settings")

            Me.ToolStripStatusLabel2.Text = "Data is prepared for printing, please wait ..."
        End If
    End Sub

End Class
