' A test form whose buttons call the OpenNETCF Network class against one shared folder. They count
' connected resources, map the typed UNC path under g_strLocalDriveMapName with the typed
' credentials, remap and write a test file through that mapping, read back the remote name, and
' disconnect. Every handler wraps its work in Try...Catch, so no failure escapes a click event.
Imports System.Runtime.InteropServices
Imports OpenNETCF.Net

Public Class Form1

#Region "LogonUser API Implementation"
	' Declare the API function to the VB.NET program
	Declare Function LogonUser Lib "advapi32.dll" _
	  Alias "LogonUser" (ByVal un As String, _
	  ByVal domain As String, ByVal pw As String, _
	  ByVal LogonType As Integer, _
	  ByVal LogonProvider As Integer, _
	  ByRef Token As IntPtr) As Boolean
#End Region

	Private Sub btnTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTest.Click

		Try

			Dim resources() As NetworkResource = Network.GetConnectedResources()
			MessageBox.Show(resources.Length.ToString())
		Catch ex As Exception
			MessageBox.Show(ex.Message, "Error")

		End Try

	End Sub

	Private Sub txtMapDrive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMapDrive.Click
		Try
			Dim username As String = txtUsername.Text.Trim
			Dim password As String = txtPassword.Text.Trim
			Dim strUNCPath As String = txtSharedFolder.Text.Trim
			Dim strLocalDeviceName As String = g_strLocalDriveMapName
			' The inputs are trimmed first, so leading or trailing spaces in the path, user name
			' or password are dropped; OK appears only if MapDrive returns without throwing.
			Network.MapDrive(IntPtr.Zero, strUNCPath, strLocalDeviceName, username, password)
			MessageBox.Show("OK")

		Catch ex As Exception
			MessageBox.Show(ex.Message, "Error")

		End Try

	End Sub

	Private Sub btnSaveFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveFile.Click
		Try
			Dim username As String
			Dim password As String
			Dim strUNCPath As String
			Dim strLocalDeviceName As String
			Try
				' Any earlier mapping under the same local name is dropped, and every exception
				' here is swallowed so a missing mapping does not block the remap.
				Network.Disconnect(g_strLocalDriveMapName, True)
			Catch ex As Exception

			End Try

			username = txtUsername.Text.Trim
			password = txtPassword.Text.Trim
			strUNCPath = txtSharedFolder.Text.Trim
			strLocalDeviceName = g_strLocalDriveMapName

			Network.MapDrive(IntPtr.Zero, strUNCPath, strLocalDeviceName, username, password)

			' The path begins with the same Network\REM\ prefix as g_strExportFolderRootPath; if
			' MapDrive throws, control jumps to the outer Catch and no file is opened.
			Using writer As IO.StreamWriter = New IO.StreamWriter("Network\REM\JDoe_Temp\test.txt")
				writer.WriteLine("AASASAS")
				writer.Close()
			End Using

		Catch ex As Exception
			MessageBox.Show(ex.Message)

		End Try

	End Sub

	Private Sub btnGetRemoteSharedName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetRemoteSharedName.Click
		Try
			' Queries the name this form maps.
			Dim strRemoteSharedName As String = Network.GetRemoteName(g_strLocalDriveMapName)
			MessageBox.Show(strRemoteSharedName)

		Catch ex As Exception
			MessageBox.Show(ex.Message)
		End Try
	End Sub

	Private Sub btnTextConn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTextConn.Click
		Try

		Catch ex As Exception

		End Try
	End Sub

	Private Sub btnDisConn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisConn.Click
		Try
			Dim strSharedFolder As String = txtSharedFolder.Text.Trim
			Network.Disconnect(strSharedFolder, True)

		Catch ex As Exception
			MessageBox.Show(ex.Message)
		End Try
	End Sub
End Class
