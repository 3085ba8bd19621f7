' Records a first-run timestamp under the current user's registry hive. SetInstallDate turns the
' current time into a Long and makes sure the subkey exists through Reg. It writes the value only
' when it is absent, so later runs keep the first recorded time.
Imports Microsoft.Win32

Public Class AppInstallDate
	Public Sub SetInstallDate()
		Try
			Dim objConvertToInt64 As New Conversions
			Dim numInstallDateLong As Long = objConvertToInt64.ConvertToInt64(Date.Now())
			If Not Reg.SubkeyExists(ClassInstances.FSMustHave.ComputerName, hiveFrCurUser, strFrRegIsInstalled) Then
				If Not Reg.CreateSubkey(ClassInstances.FSMustHave.ComputerName, hiveFrCurUser, strFrRegIsInstalled) Then Exit Sub
			End If
			' Checking the value only after the subkey is ensured avoids the missing-subkey
			' exception that SubkeyValueExists would otherwise report.
			If Not Reg.SubkeyValueExists(ClassInstances.FSMustHave.ComputerName, hiveFrCurUser, strFrRegIsInstalled, strFrCheckInstalled) Then
                If Not SetInstalledSubkeyValue(numInstallDateLong) Then Exit Sub
			End If
		Catch ex As Exception
			Dim objErCon As New ErrControl(ex)
			objErCon.FormErCon()
		End Try
	End Sub

	''' <summary>
	''' Stored as QWord. numKeyValue receives the Long made from Date.Now.
	''' </summary>
	Private Function SetInstalledSubkeyValue(ByVal numKeyValue As Object) As Boolean
		Try
			RegistryKey.OpenBaseKey(hiveFrCurUser, RegistryView.Default).CreateSubKey(strFrRegIsInstalled).SetValue(strFrCheckInstalled, numKeyValue, RegistryValueKind.QWord)
			Return True
		Catch ex As Exception
			Dim objErCon As New ErrControl(ex)
			objErCon.FormErCon()
		End Try
        Return False
	End Function

End Class
