' Saves and restores a form's window rectangle and FormWindowState in a fixed subkey under
' HKEY_CURRENT_USER. SetPos writes the values, then reads them back and reports whether the stored
' values match. GetPos and GetWindowsState read those values, falling back to the rectangle
' 50,50,470,550 and to Normal when the key or a value is missing.
Option Strict On
Option Explicit On 
Imports Microsoft.Win32
Imports System.Windows.Forms

Friend Class cFormSetPos

  ''' <summary>
  ''' Returns True only when the read-back matches the values written. It returns False on any
  ''' exception, and a mismatch also falls through to the function's default result of False.
  ''' </summary>
  Public Shared Function SetPos(ByVal rRect As API.RECT, ByVal WS As FormWindowState) As Boolean

    Try
      Using PosKey As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\Dorsatix\KHPE5\WinPos")
      If PosKey.SubKeyCount = 0 Then
      End If

      PosKey.SetValue("ws", CInt(WS))
      ' When the form is maximized, the rectangle is left untouched, so the last normal bounds
      ' survive and only "ws" is verified.
      If WS <> FormWindowState.Maximized Then
        PosKey.SetValue("left", rRect.Left)
        PosKey.SetValue("top", rRect.Top)
        PosKey.SetValue("right", rRect.Right)
        PosKey.SetValue("bottom", rRect.Bottom)

        Dim rRectRead As API.RECT
        rRectRead.Left = CInt(PosKey.GetValue("left", 50))
        rRectRead.Top = CInt(PosKey.GetValue("top", 50))
        rRectRead.Right = CInt(PosKey.GetValue("right", 470))
        rRectRead.Bottom = CInt(PosKey.GetValue("bottom", 550))
        If rRectRead.Left = rRect.Left AndAlso rRectRead.Top = rRect.Top AndAlso rRectRead.Right = rRect.Right AndAlso rRectRead.Bottom = rRect.Bottom Then
          Return True
        End If
      Else

        Dim mWS As Integer = CInt(PosKey.GetValue("ws", 0))
        If CType(WS, Integer) = mWS Then
          Return True
        End If
      End If
      End Using
    Catch ex As Exception
      Return False
    End Try


  End Function

  Public Shared Function GetPos() As API.RECT

    ' The key is opened read-only. OpenSubKey gives Nothing if SetPos never created it, so the
    ' defaults are returned.
    Dim PosKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Dorsatix\KHPE5\WinPos", False)
    Dim rRECT As API.RECT = New API.RECT
    rRECT.Left = 50
    rRECT.Top = 50
    rRECT.Right = 470
    rRECT.Bottom = 550

    If Not PosKey Is Nothing Then
      Try
        rRECT.Left = CInt(PosKey.GetValue("left", 50))
        rRECT.Top = CInt(PosKey.GetValue("top", 50))
        rRECT.Right = CInt(PosKey.GetValue("right", 470))
        rRECT.Bottom = CInt(PosKey.GetValue("bottom", 550))

      Catch ex As Exception
      End Try
      PosKey.Close()

    End If
    Return rRECT
  End Function

  Public Shared Function GetWindowsState() As FormWindowState
    Dim PosKey As RegistryKey
    Dim mWs As FormWindowState = FormWindowState.Normal
    PosKey = Registry.CurrentUser.OpenSubKey("Software\Dorsatix\KHPE5\WinPos", False)

    If Not PosKey Is Nothing Then
      Try
        mWs = CType(CInt(PosKey.GetValue("ws", 0)), FormWindowState)

        ' Only 0 to 2 (Normal, Minimized, Maximized) are valid, so any other stored integer falls
        ' back to Normal.
        If (CType(mWs, Integer) < 0) Or (CType(mWs, Integer) > 2) Then
          mWs = FormWindowState.Normal
        End If

      Catch ex As Exception

      End Try
      PosKey.Close()
    End If

    Return mWs
  End Function

End Class
