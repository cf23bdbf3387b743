' Stand-in for the maker's library NORNERIO.Standard: keeps a form's position, size and window
' state with Visual Basic's SaveSetting/GetSetting.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Components

  Public Class clsControls

    Private Const cSection As String = "FormStatus"

    ''' <summary>
    ''' Gives the form what is saved under sKey, else the values passed in. A left or top of -1
    ''' means no position: the form then keeps the start position given.
    ''' </summary>
    Public Sub RestoreFormStatus(frm As Form, sKey As String, iWidth As Integer, iHeight As Integer, iLeft As Integer, iTop As Integer, eStartPosition As FormStartPosition, eWindowState As FormWindowState)

      iLeft = CInt(GetSetting(sKey, cSection, "Left", iLeft))
      iTop = CInt(GetSetting(sKey, cSection, "Top", iTop))
      frm.Size = New Size(CInt(GetSetting(sKey, cSection, "Width", iWidth)), CInt(GetSetting(sKey, cSection, "Height", iHeight)))
      If iLeft = -1 OrElse iTop = -1 Then
        frm.StartPosition = eStartPosition
      Else
        frm.StartPosition = FormStartPosition.Manual
        frm.Location = New Point(iLeft, iTop)
      End If
      frm.WindowState = CType(CInt(GetSetting(sKey, cSection, "WindowState", eWindowState)), FormWindowState)

    End Sub

    ''' <summary>
    ''' Saves the form's position and size (its RestoreBounds when it is not Normal) and its window
    ''' state under sKey.
    ''' </summary>
    Public Sub SaveFormStatus(frm As Form, sKey As String)

      Dim objBounds As Rectangle = If(frm.WindowState = FormWindowState.Normal, frm.Bounds, frm.RestoreBounds)

      SaveSetting(sKey, cSection, "Left", objBounds.Left)
      SaveSetting(sKey, cSection, "Top", objBounds.Top)
      SaveSetting(sKey, cSection, "Width", objBounds.Width)
      SaveSetting(sKey, cSection, "Height", objBounds.Height)
      SaveSetting(sKey, cSection, "WindowState", frm.WindowState)

    End Sub

  End Class

End Namespace
