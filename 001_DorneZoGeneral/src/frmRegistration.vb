' Collects a licensee name and a four-part serial, checks the serial against two keys built into
' the form, and records the outcome in public fields. Callers can preload licensee and serial
' before showing the form. Load splits the serial into the four boxes, the shared TextChanged
' handler gates the accept button, and accept calls verify, which also sets Trial. Every Close
' call in this form is preceded by setting Registration, so the flag holds the result once the
' form is gone.
Option Strict On
Partial Public Class frmRegistration

   Public Sub New()
      MyBase.New()

      'This call is required by the Windows Form Designer.
      InitializeComponent()

      'Add any initialization after the InitializeComponent() call

   End Sub

   ''' <summary>
   ''' Stays False unless verify succeeds, including when the window is shut without either button.
   ''' </summary>
   Public Registration As Boolean = False
   Public licensee As String = String.Empty
   Public serial As String = String.Empty

#Region "Form Events"

   Private Sub Licensee_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLicensee.TextChanged, Serial1.TextChanged, Serial2.TextChanged, Serial3.TextChanged, Serial4.TextChanged
      ' And evaluates all five tests, and whitespace-only boxes count as empty, so the button
      ' enables only when every box has visible text.
      If Not (txtLicensee.Text.Trim = String.Empty) And _
          Not (Serial1.Text.Trim = String.Empty) And _
          Not (Serial2.Text.Trim = String.Empty) And _
          Not (Serial3.Text.Trim = String.Empty) And _
          Not (Serial4.Text.Trim = String.Empty) Then
         Me.cmdAccept.Enabled = True
      Else
         Me.cmdAccept.Enabled = False
      End If
   End Sub

   Private Sub cmdAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAccept.Click
      ' Static keeps the count across clicks for this form instance. After three wrong serials the
      ' fourth click closes the form without checking the input.
      Static iErrors As Integer = 0
      If iErrors = 3 Then
         MessageBox.Show("Registration failed.  Please obtain a valid serial number and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
         Registration = False
         Me.Close()
      Else
         ' The licensee text is not passed, so only the serial boxes decide the outcome.
         If Not verify(Serial1.Text, Serial2.Text, Serial3.Text, Serial4.Text) Then
            iErrors += 1
            MessageBox.Show("Incorrect serial number.  Please try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
         Else
            MessageBox.Show("Thank you for registering DALNONO 4.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Registration = True
            Me.Close()
         End If
      End If
   End Sub

   Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
      MessageBox.Show("You must provide a valid serial number.  Please enter a valid serial number and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
      Registration = False
      Me.Close()
   End Sub

#End Region

   ''' <summary>
   ''' Joins the four parts with no trimming or separators and compares the result against two keys.
   ''' A match also sets Trial as a side effect.
   ''' </summary>
   Friend Function verify(ByVal serial1 As String, ByVal serial2 As String, ByVal serial3 As String, ByVal serial4 As String) As Boolean
      Dim inputserial As String
      Dim VersionTrial As String = String.Empty
      ' For example, parts "AB", "CD", "EF", "GH" give "ABCDEFGH". Stray spaces stay in and make
      ' the comparison fail.
      inputserial = serial1 & serial2 & serial3 & serial4
      'Evaluation release licence key.
      VersionTrial = "8"
      VersionTrial = VersionTrial & "9"
      VersionTrial = VersionTrial & "J"
      VersionTrial = VersionTrial & "K"
      VersionTrial = VersionTrial & "1"
      VersionTrial = VersionTrial & "S"
      VersionTrial = VersionTrial & "S"
      VersionTrial = VersionTrial & "Y"
      VersionTrial = VersionTrial & "V"
      VersionTrial = VersionTrial & "8"
      VersionTrial = VersionTrial & "1"
      VersionTrial = VersionTrial & "2"
      VersionTrial = VersionTrial & "H"
      VersionTrial = VersionTrial & "V"
      VersionTrial = VersionTrial & "9"
      VersionTrial = VersionTrial & "L"
      VersionTrial = VersionTrial & "Z"
      VersionTrial = VersionTrial & "R"
      VersionTrial = VersionTrial & "2"
      VersionTrial = VersionTrial & "8"
      'Full release licence key.
      Dim VersionRelease As String = "9"
      VersionRelease = VersionRelease & "9"
      VersionRelease = VersionRelease & "R"
      VersionRelease = VersionRelease & "M"
      VersionRelease = VersionRelease & "5"
      VersionRelease = VersionRelease & "S"
      VersionRelease = VersionRelease & "H"
      VersionRelease = VersionRelease & "J"
      VersionRelease = VersionRelease & "W"
      VersionRelease = VersionRelease & "5"
      VersionRelease = VersionRelease & "2"
      VersionRelease = VersionRelease & "8"
      VersionRelease = VersionRelease & "L"
      VersionRelease = VersionRelease & "B"
      VersionRelease = VersionRelease & "2"
      VersionRelease = VersionRelease & "9"
      VersionRelease = VersionRelease & "R"
      VersionRelease = VersionRelease & "R"
      VersionRelease = VersionRelease & "3"
      VersionRelease = VersionRelease & "3"
      ' Equals is an exact, case-sensitive comparison, so lowercase input is rejected.
      If VersionTrial.Equals(inputserial) Or VersionRelease.Equals(inputserial) Then
         ' This test runs only after a match. Its prefix is the first five characters of the trial
         ' key, so it tells the two accepted keys apart.
         If inputserial.IndexOf("89JK1", 0) = 0 Then
            Trial = True
         Else
            Trial = False
         End If
         verify = True
      Else
         verify = False
      End If
   End Function

   'Obtain serial number.
   Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
      Try
         ' Opening the registration page through Shell does not wait for it. Any failure to start
         ' is reported rather than thrown.
         Shell("explorer.exe http://www.registration-site.example/registration.htm", AppWinStyle.NormalFocus, False, -1)
      Catch ex As Exception
         MessageBox.Show("DalnonoLibrary.Store: Could not access prices page." & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
   End Sub

   Private Sub frmRegistration_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
      If Not (licensee.Trim = String.Empty) Then
         txtLicensee.Text = licensee
      End If
      ' A nonblank serial must have at least 15 characters, or Substring throws. Lengths from 15
      ' to 19 fill three boxes and leave Serial4 empty.
      If Not (serial.Trim = String.Empty) Then
         Serial1.Text = serial.Substring(0, 5)
         Serial2.Text = serial.Substring(5, 5)
         Serial3.Text = serial.Substring(10, 5)
         If serial.Length >= 20 Then
            Serial4.Text = serial.Substring(15, 5)
         End If
      End If
   End Sub

   Private Sub cmdPurchase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPurchase.Click
      ' Purchasing is handed off to DalnonoStore and does not change Registration.
      DalnonoStore()
   End Sub

End Class
