' Stores the form's position, size and window state through the `DalnonoLib` registry helpers,
' keyed by the application's product name, and applies them again on load. Both methods do nothing
' when `DalnonoLib` is Nothing.
Imports DorneZo.General
Imports DorneZo.DALNONO
Imports System.Windows.Forms


Partial Public Class frmMain

	''' <summary>
	''' Saves the window placement under the product name. Nothing is written when DalnonoLib is
	''' Nothing, and any error is swallowed.
	''' </summary>
	Private Sub SaveRegistrySettings()
		Try
			If Not (declares.DalnonoLib Is Nothing) Then
				' A minimized window is not saved, so the last placement that was not minimized
				' stays stored.
				If Me.WindowState <> FormWindowState.Minimized Then
					' A maximized window stores its normal bounds, which restoring down returns to.
					Dim place As Rectangle = Me.Bounds
					If Me.WindowState = FormWindowState.Maximized Then place = Me.RestoreBounds
					declares.DalnonoLib.RegistryWrite(place.Top, System.Windows.Forms.Application.ProductName, "Top")
					declares.DalnonoLib.RegistryWrite(place.Left, System.Windows.Forms.Application.ProductName, "Left")
					declares.DalnonoLib.RegistryWrite(place.Width, System.Windows.Forms.Application.ProductName, "Width")
					declares.DalnonoLib.RegistryWrite(place.Height, System.Windows.Forms.Application.ProductName, "Height")
					' The state is stored as the enum's integer, which `ReadRegistrySettings`
					' matches back case by case.
					declares.DalnonoLib.RegistryWrite(CInt(Me.WindowState), System.Windows.Forms.Application.ProductName, "WindowState")
				End If
			End If
		Catch
		End Try
	End Sub

	Private Sub ReadRegistrySettings()
		Try
			If Not (declares.DalnonoLib Is Nothing) Then
				Dim iWindowState As Integer = 1

				' Top and Left pass 0 as the last argument, while Width and Height pass the form's
				' current size.
				declares.DalnonoLib.RegistryRead(Me.Top, System.Windows.Forms.Application.ProductName, "Top", 0)
				declares.DalnonoLib.RegistryRead(Me.Left, System.Windows.Forms.Application.ProductName, "Left", 0)
				declares.DalnonoLib.RegistryRead(Me.Width, System.Windows.Forms.Application.ProductName, "Width", Me.Width)
				declares.DalnonoLib.RegistryRead(Me.Height, System.Windows.Forms.Application.ProductName, "Height", Me.Height)
				declares.DalnonoLib.RegistryRead(iWindowState, System.Windows.Forms.Application.ProductName, "WindowState", 0)
				' `FormWindowState` has Normal as 0, Minimized as 1 and Maximized as 2. Any other
				' stored number matches no case and leaves the window state as it was.
				Select Case iWindowState
					Case CInt(FormWindowState.Normal)
						Me.WindowState = FormWindowState.Normal
					Case CInt(FormWindowState.Minimized)
						Me.WindowState = FormWindowState.Minimized
					Case CInt(FormWindowState.Maximized)
						Me.WindowState = FormWindowState.Maximized
				End Select
			End If
		Catch
		End Try
	End Sub
End Class
