' Wraps Microsoft.Win32 registry access in shared functions that report any exception through
' ErrControl and return False or an empty string instead of throwing. Each call opens the base key
' in the default view and works on a subkey path relative to it. SetRegistry builds on the others:
' it makes sure the company and app roots exist, then creates or updates one string value, writing
' only when it changes.
Imports Microsoft.Win32

Public Class Reg
	''' <summary>
	''' strSubkey is opened from the hive root, not under the app root, so the caller passes the
	''' full path.
	''' </summary>
	Public Shared Sub SetRegistry(ByVal strkey As String, ByVal strSubkey As String, ByVal strValue As String)
		Dim strKeyCurrentValue As String
		Try
			If Not Reg.SubkeyExists(ClassInstances.FSMustHave.ComputerName, hiveFrCurUser, strFrRegCompanyRoot) Then
				If Not Reg.CreateSubkey(ClassInstances.FSMustHave.ComputerName, hiveFrCurUser, strFrRegCompanyRoot) Then Exit Sub
			End If
			If Not Reg.SubkeyExists(ClassInstances.FSMustHave.ComputerName, hiveFrCurUser, strFrRegAppRoot) Then
				If Not Reg.CreateSubkey(ClassInstances.FSMustHave.ComputerName, hiveFrCurUser, strFrRegAppRoot) Then Exit Sub
			End If
			If Not Reg.SubkeyExists(ClassInstances.FSMustHave.ComputerName, hiveFrCurUser, strSubkey) Then
				If Not Reg.CreateSubkey(ClassInstances.FSMustHave.ComputerName, hiveFrCurUser, strSubkey) Then Exit Sub
				' On a new subkey the old value is taken as empty, so an empty strValue makes
				' SetSubkeyValue return False and nothing is written.
				If Not Reg.SetSubkeyValue(ClassInstances.FSMustHave.ComputerName, hiveFrCurUser, strSubkey, strkey, String.Empty, strValue) Then Exit Sub
			Else
				' True skips a second existence check, because the branch above has already shown
				' that the subkey exists.
				strKeyCurrentValue = Reg.GetSubkeyValue(ClassInstances.FSMustHave.ComputerName, hiveFrCurUser, strSubkey, strkey, True)
				' Example: a stored "5" with strValue "5" leaves the registry untouched, while "6"
				' rewrites it as a string.
				If Not strKeyCurrentValue = strValue Then
					If Not Reg.SetSubkeyValue(ClassInstances.FSMustHave.ComputerName, hiveFrCurUser, strSubkey, strkey, strKeyCurrentValue, strValue) Then Exit Sub
				End If
			End If
		Catch ex As Exception
			Dim objErCon As New ErrControl(ex)
			objErCon.FormErCon()
		End Try
	End Sub

	Public Shared Function GetSubkeyValue(ByVal strComputer As String, ByVal regHive As RegistryHive, ByVal strSubKey As String, ByVal strKey As String, ByVal sBoolExistenceAlreadyChecked As Boolean) As String
		Dim resultObject As Object
		Try
			resultObject = Nothing
			' With True and a missing subkey, OpenSubKey gives Nothing and GetValue throws, so the
			' error is reported and an empty string is returned.
			If Not sBoolExistenceAlreadyChecked Then
				If Not SubkeyExists(strComputer, regHive, strSubKey) Then Return String.Empty
			End If
			resultObject = RegistryKey.OpenBaseKey(regHive, RegistryView.Default).OpenSubKey(strSubKey).GetValue(strKey)
			' An absent value and an empty string value both come back as String.Empty; any other
			' kind of value is turned into text with ToString.
			If resultObject Is Nothing Then Return String.Empty
			Return resultObject.ToString
		Catch ex As Exception
			Dim objErCon As New ErrControl(ex)
			objErCon.FormErCon()
		End Try
        Return String.Empty
	End Function


	Public Shared Function SubkeyExists(ByVal strComputer As String, ByVal sRegHive As RegistryHive, ByVal strSubKey As String) As Boolean
		Dim objRegistryKey As Microsoft.Win32.RegistryKey = Nothing
		Try
			' OpenSubKey without a writable flag opens read-only; the Finally block closes the
			' handle on every path, including Exit Try.
			objRegistryKey = RegistryKey.OpenBaseKey(sRegHive, RegistryView.Default).OpenSubKey(strSubKey)
			If objRegistryKey Is Nothing Then Exit Try
			Return True
		Catch ex As Exception
			Dim objErCon As New ErrControl(ex)
			objErCon.FormErCon()
		Finally
			If Not objRegistryKey Is Nothing Then
				objRegistryKey.Close()
			End If
		End Try
        Return False
	End Function

	''' <summary>
	''' Check the subkey first: a missing one throws here, so the error is shown as well as False
	''' returned.
	''' </summary>
	Public Shared Function SubkeyValueExists(ByVal strComputer As String, ByVal sRegHive As RegistryHive, ByVal strSubKey As String, ByVal strKey As String) As Boolean
		Dim resultObject As Object
		Try
			resultObject = RegistryKey.OpenBaseKey(sRegHive, RegistryView.Default).OpenSubKey(strSubKey).GetValue(strKey)
			If resultObject Is Nothing Then Exit Try
			Return True
		Catch ex As Exception
			Dim objErCon As New ErrControl(ex)
			objErCon.FormErCon()
		End Try
        Return False
	End Function

	Public Shared Function CreateSubkey(ByVal strComputer As String, ByVal sRegHive As RegistryHive, ByVal strSubKey As String) As Boolean
		Try
			Dim objRegistryKey As Microsoft.Win32.RegistryKey = RegistryKey.OpenBaseKey(sRegHive, RegistryView.Default).OpenSubKey(strSubKey)
			' An existing subkey is left as it is and still counts as success.
			If objRegistryKey Is Nothing Then objRegistryKey = RegistryKey.OpenBaseKey(sRegHive, RegistryView.Default).CreateSubKey(strSubKey)
			objRegistryKey.Close()
			Return True
		Catch ex As Exception
			Dim objErCon As New ErrControl(ex)
			objErCon.FormErCon()
		End Try
        Return False
	End Function

	Public Shared Function SetSubkeyValue(ByVal strComputer As String, ByVal sRegHive As RegistryHive, ByVal strSubKey As String, ByVal strKey As String, ByVal strKeyOldValue As String, ByVal strKeyNewValue As String, ByVal strDnsDomain As String) As Boolean
		Try
			' Equal values return False with no write, so False means either unchanged or failed;
			' SetRegistry stops in both cases.
			If strKeyOldValue = strKeyNewValue Then Exit Try
			RegistryKey.OpenBaseKey(sRegHive, RegistryView.Default).CreateSubKey(strSubKey).SetValue(strKey, strKeyNewValue)
			Return True
		Catch ex As Exception
			Dim objErCon As New ErrControl(ex)
			objErCon.FormErCon()
		End Try
        Return False
	End Function

	''' <summary>
	''' Same compare-then-write rule as the overload above; SetValue with a String stores a registry
	''' string value.
	''' </summary>
	Public Shared Function SetSubkeyValue(ByVal strComputer As String, ByVal sRegHive As RegistryHive, ByVal strSubKey As String, ByVal strKey As String, ByVal strKeyOldValue As String, ByVal strKeyNewValue As String) As Boolean
		Try
			If strKeyOldValue = strKeyNewValue Then Exit Try
			RegistryKey.OpenBaseKey(sRegHive, RegistryView.Default).CreateSubKey(strSubKey).SetValue(strKey, strKeyNewValue)
			Return True
		Catch ex As Exception
			Dim objErCon As New ErrControl(ex)
			objErCon.FormErCon()
		End Try
        Return False
	End Function

	''' <summary>
	''' Writes without comparing, creating any missing part of the subkey path first.
	''' </summary>
	Public Shared Function WriteSubkeyValue(ByVal strComputer As String, ByVal sRegHive As RegistryHive, ByVal strSubKey As String, ByVal strKey As String, ByVal strKeyValue As String) As Boolean
		Try
			RegistryKey.OpenBaseKey(sRegHive, RegistryView.Default).CreateSubKey(strSubKey).SetValue(strKey, strKeyValue)
			Return True
		Catch ex As Exception
			Dim objErCon As New ErrControl(ex)
			objErCon.FormErCon()
		End Try
        Return False
	End Function

	Public Shared Function WriteSubkey(ByVal strComputer As String, ByVal sRegHive As RegistryHive, ByVal strSubKey As String) As Boolean
		Try
			' CreateSubKey also opens an existing subkey, so this returns True whether or not the
			' subkey was new.
			RegistryKey.OpenBaseKey(sRegHive, RegistryView.Default).CreateSubKey(strSubKey)
			Return True
		Catch ex As Exception
			Dim objErCon As New ErrControl(ex)
			objErCon.FormErCon()
		End Try
        Return False
	End Function

	Public Shared Function RemoveSubkeyAction(ByVal strComputer As String, ByVal sRegHive As RegistryHive, ByVal strSubKey As String) As Boolean
		Try
			' DeleteSubKey throws when the subkey is missing or still has child subkeys; both
			' cases are reported and return False.
			RegistryKey.OpenBaseKey(sRegHive, RegistryView.Default).DeleteSubKey(strSubKey)
			Return True
		Catch ex As Exception
			Dim objErCon As New ErrControl(ex)
			objErCon.FormErCon()
		End Try
        Return False
	End Function

End Class
