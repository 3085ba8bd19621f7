' Converts raw values into text and typed values: binary security identifiers and file-time counts
' to strings, GUIDs and byte arrays to hex text with separators, and loosely typed objects to
' primitives, byte arrays or a SecureString. Each conversion in Conversions catches its own
' exceptions, passes them to ErrControl.FormErCon and returns a default value instead of throwing.
' The small wrapper classes format dates with Formats.FrDateFormat, turn dates into log file names
' and parse them back. ErrControl sorts an exception by its lowercased message, shows a dialog on
' the UI thread, marshalling there from other threads, and then resets the form's cursor.
Imports System.Security.Principal
Imports System.Security
Imports System.Threading
Public Class Conversions
    ''' <summary>
    ''' Reads a binary SID starting at offset 0 and returns its text form (S-1-...). Bytes the
    ''' SecurityIdentifier constructor rejects are reported, and the method returns an empty string.
    ''' </summary>
    Public Function ConvertToOctetString(ByVal sValues As Byte()) As String
        Dim objSID As SecurityIdentifier = Nothing
        Try
            objSID = New SecurityIdentifier(sValues, 0)
        Catch ex As Exception
            Dim myEr As New ErrControl(ex)
            myEr.FormErCon()
        End Try
        ' objSID is still Nothing only when the constructor threw.
        If objSID Is Nothing Then
            Return String.Empty
        End If
        Return objSID.Value
    End Function

    ''' <summary>
    ''' Treats the value as a Windows file time, meaning 100-nanosecond ticks since 1601 UTC, and
    ''' returns it as a local date-time string. The result keeps the strFrNever text unless a real
    ''' conversion succeeds.
    ''' </summary>
    Public Function ConvertToDateTime(ByVal sValue As Long) As String
        Dim strDate As String = AdValueStrings.strFrNever
        Try
            ' Long.MaxValue, 0 and this constant all keep the default text. Values FromFileTime
            ' rejects, such as negative ones, throw, get reported, and also keep the default.
            If sValue <> Long.MaxValue AndAlso sValue <> 94353048000000000 AndAlso sValue <> 0 Then
                strDate = Date.FromFileTime(sValue).ToString()
            End If
        Catch ex As Exception
            Dim myEr As New ErrControl(ex)
            myEr.FormErCon()
        End Try
        Return strDate
    End Function

    ''' <summary>
    ''' Converts a local DateTime to a UTC file time. Dates that cannot be represented, such as
    ''' those before 1601, throw inside ToFileTime, get reported, and return 0.
    ''' </summary>
    Public Function ConvertToInt64(ByVal sValue As DateTime) As Long
        Dim lngDate As Long = 0
        Try
            lngDate = sValue.ToFileTime()
        Catch ex As Exception
            Dim myEr As New ErrControl(ex)
            myEr.FormErCon()
        End Try
        Return lngDate
    End Function

    ''' <summary>
    ''' Puts the separator before every byte, the first one included, so 3 bytes give 3 separators.
    ''' A Nothing array throws in the For Each loop, and the method returns the empty string after
    ''' reporting it.
    ''' </summary>
    Public Function ConvertGuidToOctetString(ByVal sGuid As [Byte]()) As String
        Dim strOut As String = String.Empty
        Try
            For Each b As [Byte] In sGuid
                strOut += SymbolsCharacter.strFrCharBackSlash + b.ToString(MiscStrings.strFrMiscX2)
            Next
        Catch ex As Exception
            Dim myEr As New ErrControl(ex)
            myEr.FormErCon()
        End Try
        Return strOut
    End Function

    ''' <summary>
    ''' Same as the overload above, but the caller picks the prefix. An empty delimiter gives plain
    ''' concatenated hex.
    ''' </summary>
    Public Function ConvertGuidToOctetString(ByVal sGuid As [Byte](), ByVal strDelimiter As String) As String
        Dim strOut As String = String.Empty
        Try
            For Each b As [Byte] In sGuid
                strOut += strDelimiter + b.ToString(MiscStrings.strFrMiscX2)
            Next
        Catch ex As Exception
            Dim myEr As New ErrControl(ex)
            myEr.FormErCon()
        End Try
        Return strOut
    End Function

    ''' <summary>
    ''' Guid.ToByteArray stores the first three GUID fields little-endian. For
    ''' 00112233-4455-6677-..., the bytes therefore start 33 22 11 00 55 44 77 66, and the text
    ''' follows that byte order, not the dashed order.
    ''' </summary>
    Public Function ConvertGuidToOctetString(ByVal sGuid As Guid, ByVal strDelimiter As String) As String
        Dim strOut As String = String.Empty

        Try
            For Each b As Byte In sGuid.ToByteArray()
                strOut += strDelimiter + b.ToString(MiscStrings.strFrMiscX2)
            Next
        Catch ex As Exception
            Dim myEr As New ErrControl(ex)
            myEr.FormErCon()
        End Try
        Return strOut
    End Function

    ''' <summary>
    ''' Writes each byte in decimal with no separator, so byte boundaries are lost: {1, 23} and {12,
    ''' 3} both yield "123".
    ''' </summary>
    Public Function ConvertByteToString(ByVal sB As Byte()) As String
        Dim strOut As String = String.Empty
        Try
            For Each b As Byte In sB
                strOut += b.ToString()
            Next
        Catch ex As Exception
            Dim myEr As New ErrControl(ex)
            myEr.FormErCon()
        End Try
        Return strOut
    End Function

    ''' <summary>
    ''' Same as the delimiter overload for a Guid, with a backslash fixed as the prefix.
    ''' </summary>
    Public Function ConvertGuidToOctetString(ByVal sGuid As Guid) As String
        Dim strOut As String = String.Empty
        Try
            For Each b As Byte In sGuid.ToByteArray()
                strOut += SymbolsCharacter.strFrCharBackSlash + b.ToString(MiscStrings.strFrMiscX2)
            Next
        Catch ex As Exception
            Dim myEr As New ErrControl(ex)
            myEr.FormErCon()
        End Try
        Return strOut
    End Function

    ''' <summary>
    ''' Parses GUID text, then escapes its bytes in ToByteArray order. A Nothing string or a
    ''' malformed one throws before anything is appended, so the result is then empty.
    ''' </summary>
    Public Function ConvertStrGuidToOctetString(ByVal strGuid As String) As String
        Dim bytes As Byte() = Nothing
        Dim guid As Guid
        Dim strOut As String = String.Empty
        Try
            guid = New Guid(strGuid)
            bytes = guid.ToByteArray()
            For Each b As Byte In bytes
                strOut += SymbolsCharacter.strFrCharBackSlash + b.ToString(MiscStrings.strFrMiscX2)
            Next
        Catch ex As Exception
            Dim myEr As New ErrControl(ex)
            myEr.FormErCon()
        End Try
        Return strOut
    End Function

    ''' <summary>
    ''' Returns Nothing when the GUID text cannot be parsed, so callers must check for it.
    ''' </summary>
    Public Function ConvertStrGuidToByteArray(ByVal strGuid As String) As Byte()
        Dim outByteArray As Byte() = Nothing
        Try
            Dim mGuid As New Guid(strGuid)
            outByteArray = mGuid.ToByteArray()
        Catch ex As Exception
            Dim myEr As New ErrControl(ex)
            myEr.FormErCon()
        End Try
        Return outByteArray
    End Function

    ''' <summary>
    ''' Turns 32 hex digits in byte order back into dashed GUID text by reversing the byte order of
    ''' the first three groups. Mid is 1-based: the first loop reads positions 7,5,3,1, the second
    ''' 11,9 and the third 15,13. Example: "33221100554477668899aabbccddeeff" becomes
    ''' "00112233-4455-6677-8899-aabbccddeeff". Mid does not throw on short input, so a short string
    ''' yields shorter groups rather than an error.
    ''' </summary>
    Public Function ConvertHexToStrGuid(ByVal strGuid As String) As String
        Dim strOut As String = String.Empty
        Dim index As Integer
        Dim jIndex As Integer
        Dim kIndex As Integer
        Try
            For index = 1 To 4
                strOut += Mid(strGuid, 9 - 2 * index, 2)
            Next
            strOut += SymbolsCharacter.strFrCharStripe
            For jIndex = 1 To 2
                strOut += Mid(strGuid, 13 - 2 * jIndex, 2)
            Next
            strOut += SymbolsCharacter.strFrCharStripe
            For kIndex = 1 To 2
                strOut += Mid(strGuid, 17 - 2 * kIndex, 2)
            Next
            strOut += SymbolsCharacter.strFrCharStripe + Mid(strGuid, 17, 4)
            strOut += SymbolsCharacter.strFrCharStripe + Mid(strGuid, 21)
        Catch ex As Exception
            Dim myEr As New ErrControl(ex)
            myEr.FormErCon()
        End Try
        Return strOut
    End Function

    ''' <summary>
    ''' Input that already contains a backslash is returned as it is. Otherwise the dashes are
    ''' removed, the first three groups are byte-reversed, as in ConvertHexToStrGuid but in the
    ''' other direction, and a backslash goes before every digit pair.
    ''' </summary>
    Public Function ConvertStrGuidToHex(ByVal strGuid As String) As String
        Dim mOut As String = String.Empty
        Dim index As Integer
        Dim jIndex As Integer
        Dim kIndex As Integer
        Dim len As Integer
        Try
            If strGuid.Contains(SymbolsCharacter.strFrCharBackSlash) Then
                mOut = strGuid
            Else
                strGuid = strGuid.Replace(SymbolsCharacter.strFrCharStripe, String.Empty)
                For index = 1 To 4
                    mOut += Mid(strGuid, 9 - 2 * index, 2)
                Next
                For jIndex = 1 To 2
                    mOut += Mid(strGuid, 13 - 2 * jIndex, 2)
                Next
                For kIndex = 1 To 2
                    mOut += Mid(strGuid, 17 - 2 * kIndex, 2)
                Next

                mOut += Mid(strGuid, 17, 4)
                mOut += Mid(strGuid, 21)

                ' Inserts from the end toward index 0 so that the earlier positions do not shift.
                ' For 32 digits, len runs 30, 28, ..., 0, adding 16 backslashes and giving
                ' "\33\22\11\00\55..." (48 characters).
                len = mOut.Length - 2
                While len >= 0
                    mOut = mOut.Insert(len, SymbolsCharacter.strFrCharBackSlash)
                    len = len - 2
                End While
            End If
        Catch ex As Exception
            Dim myEr As New ErrControl(ex)
            myEr.FormErCon()
        End Try
        Return mOut
    End Function

    ''' <summary>
    ''' Puts a space before every item, so {"a", "b"} gives " a b" with a leading space. A non-array
    ''' argument fails the DirectCast, which is reported, and the method returns "". A Nothing
    ''' element throws partway, and the items already joined are returned.
    ''' </summary>
    Public Shared Function SystemArrayToSpaceDelimitedString(ByVal sArray As Object) As String
        Dim strDelimitedString As String = String.Empty

        Dim aArray As Array
        Dim aItem As Object
        Try

            If sArray Is Nothing Then
                Return strDelimitedString
            End If
            aArray = DirectCast(sArray, Array)
            If aArray Is Nothing Then
                Return strDelimitedString
            End If
            For Each aItem In aArray
                strDelimitedString += [String].Concat(MiscStrings.strFrMiscSpace, aItem.ToString())
            Next
        Catch ex As Exception
            Dim myEr As New ErrControl(ex)
            myEr.FormErCon()
        End Try
        Return strDelimitedString
    End Function

    ''' <summary>
    ''' Returns the item at a zero-based position by counting during enumeration. Multi-dimensional
    ''' arrays are counted in row-major order. A negative or too-large position, or a Nothing
    ''' argument, gives "".
    ''' </summary>
    Public Shared Function SystemArrayGetItem(ByVal sArray As Object, ByVal sItemCount As Integer) As String
        Dim strValue As String = String.Empty
        Dim aArray As Array
        Dim aItem As Object
        Dim iCount As Integer
        Try

            aArray = DirectCast(sArray, Array)
            If aArray IsNot Nothing Then
                For Each aItem In aArray
                    If iCount = sItemCount Then
                        strValue = aItem.ToString()
                        Exit For
                    End If
                    iCount += 1
                Next
            End If
        Catch ex As Exception
            Dim myEr As New ErrControl(ex)
            myEr.FormErCon()
        End Try
        Return strValue
    End Function

    ''' <summary>
    ''' Maps Nothing to "" and anything else to its ToString text.
    ''' </summary>
    Public Shared Function ObjToString(ByVal sObj As Object) As String
        Dim strValue As String = String.Empty
        Try
            If sObj Is Nothing Then
                Return strValue
            End If
            strValue = sObj.ToString()
        Catch ex As Exception
            Dim myEr As New ErrControl(ex)
            myEr.FormErCon()
        End Try
        Return strValue
    End Function

    ''' <summary>
    ''' Text that is empty, which includes DBNull's ToString, leaves 0 without attempting a cast.
    ''' CInt rounds fractions to even, so 2.5 gives 2 and 3.5 gives 4. Non-numeric text throws, is
    ''' reported, and gives 0.
    ''' </summary>
    Public Shared Function ObjToInt(ByVal sObj As Object) As Integer
        Dim iValue As Integer
        Try
            If sObj IsNot Nothing Then
                If sObj.ToString() <> String.Empty Then
                    iValue = CInt(sObj)
                End If
            End If
        Catch ex As Exception
            Dim myEr As New ErrControl(ex)
            myEr.FormErCon()
        End Try
        Return iValue
    End Function

    Public Shared Function ObjToBoolean(ByVal sObj As Object) As Boolean
        Dim bValue As Boolean
        Try
            If sObj Is Nothing Then
                Return bValue
            End If

            ' "Is" compares references, so only the interned empty string matches here. Any other
            ' empty string reaches CBool, throws, is reported, and still returns False.
            If sObj Is String.Empty Then
                Return bValue
            End If
            bValue = CBool(sObj)

        Catch ex As Exception
            Dim myEr As New ErrControl(ex)
            myEr.FormErCon()
            Return bValue
        End Try
        Return bValue
    End Function

    ''' <summary>
    ''' Unlike ObjToInt there is no empty-text check, so "" and DBNull throw in CLng, are reported,
    ''' and give 0.
    ''' </summary>
    Public Shared Function ObjToInt64(ByVal sObj As Object) As Int64
        Dim lValue As Int64
        Try
            If sObj IsNot Nothing Then
                lValue = CLng(sObj)
            End If
        Catch ex As Exception
            Dim myEr As New ErrControl(ex)
            myEr.FormErCon()
        End Try
        Return lValue
    End Function

    ''' <summary>
    ''' Negative or too-large values overflow in CUInt, are reported, and give 0.
    ''' </summary>
    Public Shared Function ObjToUint32(ByVal sObj As Object) As UInteger
        Dim bValue As UInteger
        Try
            If sObj IsNot Nothing Then
                bValue = CUInt(sObj)
            End If
        Catch ex As Exception
            Dim myEr As New ErrControl(ex)
            myEr.FormErCon()
        End Try
        Return bValue
    End Function

    ''' <summary>
    ''' DirectCast succeeds only for an actual Byte() object, so other types are reported and give
    ''' Nothing.
    ''' </summary>
    Public Shared Function ObjToByteArray(ByVal sObj As Object) As Byte()
        Dim bValue As Byte() = Nothing
        Try
            If sObj IsNot Nothing Then
                bValue = DirectCast(sObj, Byte())
            End If
        Catch ex As Exception
            Dim myEr As New ErrControl(ex)
            myEr.FormErCon()
        End Try
        Return bValue
    End Function

    ''' <summary>
    ''' Copies the string character by character. A Nothing argument is reported, and an empty
    ''' SecureString is returned, not Nothing. The instance is not made read-only or disposed here,
    ''' so disposing it falls to the caller.
    ''' </summary>
    Public Shared Function ConvertToSecureString(ByVal strPW As String) As SecureString
        Dim securePW As New SecureString()

        Try
            For Each chars As [Char] In strPW.ToCharArray()
                securePW.AppendChar(chars)
            Next
        Catch ex As Exception
            Dim myEr As New ErrControl(ex)
            myEr.FormErCon()
        End Try
        Return securePW
    End Function
End Class

''' <summary>
''' Holds a date whose ToString uses Formats.FrDateFormat in the current culture.
''' </summary>
Public Class DateToString
    Private GivenDate As Date
    Public Sub New(ByVal sGivenDate As Date)
        GivenDate = sGivenDate
    End Sub
    Public Overrides Function ToString() As String
        Return GivenDate.ToString(Formats.FrDateFormat)
    End Function
End Class

''' <summary>
''' Uses the same format as DateToString, so both classes produce identical text.
''' </summary>
Public Class DateTimeToString
    Private GivenDate As Date
    Public Sub New(ByVal sGivenDate As Date)
        GivenDate = sGivenDate
    End Sub
    Public Overrides Function ToString() As String
        Return GivenDate.ToString(Formats.FrDateFormat)
    End Function
End Class

''' <summary>
''' Builds a log file name from the part of the formatted date before the first space, then adds
''' strFrMiscDotLog. Split always returns at least one element, so index 0 exists even when there is
''' no space.
''' </summary>
Public Class FileNameFromDate
    Public Datum As Date
    Public Sub New(sDatum As Date)
        Me.Datum = sDatum
    End Sub
    Public Function FileName() As String
        Return Split(Me.Datum.ToString(Formats.FrDateFormat), SymbolsCharacter.strFrCharSpace)(0) + MiscStrings.strFrMiscDotLog
    End Function
End Class

''' <summary>
''' Same as FileNameFromDate, but starts from text that has already been formatted. StringToDate
''' reverses this only when the leading part matches Formats.FrFileDateFormat.
''' </summary>
Public Class FileNameFromDateString
    Public DateTimestring As String
    Public Sub New(sDateTimestring As String)
        Me.DateTimestring = sDateTimestring
    End Sub
    Public Function FileName() As String
        Return Split(Me.DateTimestring, SymbolsCharacter.strFrCharSpace)(0) + MiscStrings.strFrMiscDotLog
    End Function
End Class

''' <summary>
''' Returns the text before the first space, or the whole string when there is no space.
''' </summary>
Public Class DayFromDateString
    Public DateTimestring As String
    Public Sub New(sDateTimestring As String)
        Me.DateTimestring = sDateTimestring
    End Sub
    Public Function Day() As String
        Return Split(Me.DateTimestring, SymbolsCharacter.strFrCharSpace)(0)
    End Function
End Class

Public Class StringToDate
    Private StringDate As String
    Public Sub New(sStringDate As String)
        ' Replace removes every occurrence of the suffix, not only a trailing one. A Nothing
        ' argument throws here.
        StringDate = sStringDate.Replace(MiscStrings.strFrMiscDotLog, String.Empty)
    End Sub
    Public Function ToDateTime() As Date
        ' ParseExact with a Nothing provider uses the current culture. A mismatch throws
        ' FormatException to the caller, because these classes do not route errors through
        ' ErrControl.
        Return Date.ParseExact(Me.StringDate, Formats.FrFileDateFormat, Nothing)
    End Function
End Class

Public Class StringToDateTime
    Private StringDate As String
    Public Sub New(sStringDate As String)
        StringDate = sStringDate
    End Sub
    ''' <summary>
    ''' Reads text in the same format that DateToString and DateTimeToString write.
    ''' </summary>
    Public Function ToDateTime() As Date
        Return Date.ParseExact(Me.StringDate, Formats.FrDateFormat, Nothing)
    End Function
End Class

''' <summary>
''' Reports one exception. The message is lowercased once so that every Contains test in the class
''' works on the same case-folded text. The matches assume the SystemMessages constants are
''' lowercase.
''' </summary>
Public Class ErrControl
    Private Ex As Exception
    Private MsgLow As String
    Public Sub New(sEx As Exception)
        Ex = sEx
        MsgLow = sEx.Message.ToLowerInvariant
    End Sub
    ''' <summary>
    ''' The supplied form owns the dialogs and has its cursor reset. Without it, the Form property
    ''' falls back to Objects.FrFirstFormSecond.
    ''' </summary>
    Public Sub New(sEx As Exception, sForm As FormSecond)
        Ex = sEx
        Me.Form = sForm
        MsgLow = sEx.Message.ToLowerInvariant
    End Sub
    ''' <summary>
    ''' Entry point used by every Catch block in Conversions. Failures while displaying are
    ''' swallowed so that reporting never throws back into the caller. Finally still resets the
    ''' cursor, even after the Return in Catch.
    ''' </summary>
    Public Sub FormErCon()
        Try
            DoWrite()
        Catch exa As Exception
            Return
        Finally
            DoCursor()
        End Try
    End Sub
    Public Sub DoWrite()
        ' The UI thread is recognised by its name, so it must be named Threads.strFrRootThread.
        ' Other threads marshal to FrFirstFormSecond and block until the message is handled. Before its
        ' handle exists, nothing is shown.
        If Thread.CurrentThread.Name = Threads.strFrRootThread Then
            DoAll()
        Else
            ' A Nothing FrFirstFormSecond throws here, and FormErCon's Catch absorbs it.
            If Objects.FrFirstFormSecond.IsHandleCreated Then
                Objects.FrFirstFormSecond.Invoke(New NotifyStreamData(AddressOf DoAll))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Resets the cursor on the UI thread, marshalling there from other threads. The disposal test
    ''' checks Form, while Invoke targets FrFirstFormSecond, and these can be different forms. Any
    ''' failure is ignored.
    ''' </summary>
    Public Sub DoCursor()
        Try
            If Form Is Nothing Then
                Return
            End If
            If Form.IsDisposed Then
                Return
            End If
            If Thread.CurrentThread.Name = Threads.strFrRootThread Then
                DoCursorToDefault()
            Else
                If Objects.FrFirstFormSecond IsNot Nothing Then
                    If Objects.FrFirstFormSecond.IsHandleCreated Then
                        If Not Objects.FrFirstFormSecond.IsDisposed Then
                            Objects.FrFirstFormSecond.Invoke(New NotifyStreamData(AddressOf DoCursorToDefault))
                        End If
                    End If
                End If
            End If
        Catch exa As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Touches a control, so it must run on the UI thread, directly or through Invoke.
    ''' </summary>
    Public Sub DoCursorToDefault()
        Form.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Order matters: the access and server messages in ExitOnAskBox are shown even when
    ''' Startup.boolFrShowError is False, because that flag is only checked afterwards. Messages
    ''' listed in ExitOnNoMessage stay silent, and anything else goes to ShowError.
    ''' </summary>
    Private Sub DoAll()
        If ExitOnAskBox() Then
            Exit Sub
        End If
        If ExitOnNoMessage() Then
            Exit Sub
        End If
        Call ShowError()
    End Sub
    ''' <summary>
    ''' The first matching branch wins and returns True. With no match, the implicit return is
    ''' False. Permission-style messages show fixed privilege text with the link flag set, while the
    ''' others repeat the raw message after strFrMiscDoubleStripeSpace.
    ''' </summary>
    Private Function ExitOnAskBox() As Boolean
        Dim lgSystemMsg As Boolean
        If MsgLow.Contains(SystemMessages.strFrSystemMessageaccesstothepath) AndAlso MsgLow.Contains(SystemMessages.strFrSystemMessageisdenied) Then
            lgSystemMsg = True
        End If
        Dim lgSystemMsgPrecise As Boolean
        If MsgLow.Contains(SystemMessages.strFrSystemMessageaccessto) AndAlso MsgLow.Contains(SystemMessages.strFrSystemMessageisdenied) Then
            lgSystemMsgPrecise = True
        End If
        ' Both flags require the "is denied" phrase and lead to the same dialog, so either match
        ' is enough.
        If lgSystemMsg Then
            Call Ask(MiscStrings.strFrMiscDoubleStripeSpace + Ex.Message)
            Return True
        ElseIf lgSystemMsgPrecise Then
            Call Ask(MiscStrings.strFrMiscDoubleStripeSpace + Ex.Message)
            Return True
        ElseIf MsgLow.Contains(SystemMessages.strFrSystemMessageunauthorizedoperation) Then
            Call Ask(MiscStrings.strFrMiscDoubleStripeSpace + Ex.Message)
            Return True
        ElseIf MsgLow.Contains(SystemMessages.strFrSystemMessageaconstraintviolationoccurred) Then
            Call Ask(MiscStrings.strFrMiscDoubleStripeSpace + Ex.Message)
            Return True
        ElseIf MsgLow.Contains(SystemMessages.strFrSystemMessageaccessdenied) Then
            Call Ask(InterfaceTexts.strFrInterfaceYoudonothavesufficientpriviligestoperformthisoperation, True)
            Return True
        ElseIf MsgLow.Contains(SystemMessages.strFrSystemMessageaUnknownError) Then
            Call Ask(InterfaceTexts.strFrInterfaceYoudonothavesufficientpriviligestoperformthisoperation, True)
            Return True
        ElseIf MsgLow.Contains(SystemMessages.strFrSystemMessageaccessisdenied) Then
            Call Ask(InterfaceTexts.strFrInterfaceYoudonothavesufficientpriviligestoperformthisoperation, True)
            Return True
        ElseIf MsgLow.Contains(SystemMessages.strFrSystemMessageaccesgeneralrefuse) Then
            Call Ask(InterfaceTexts.strFrInterfaceYoudonothavesufficientpriviligestoperformthisoperation, True)
            Return True
        ElseIf MsgLow.Contains(SystemMessages.strFrSystemMessageaccessrefuse) Then
            Call Ask(InterfaceTexts.strFrInterfaceYoudonothavesufficientpriviligestoperformthisoperation, True)
            Return True
        ElseIf MsgLow.Contains(SystemMessages.strFrSystemMessagerequestedregistryaccessisnotallowed) Then
            Call Ask(InterfaceTexts.strFrInterfaceYoudonothavesufficientpriviligestoperformthisoperation, True)
            Return True
        ElseIf MsgLow.Contains(SystemMessages.strFrSystemMessagetheserverisunwillingtoprocesstherequest) Then
            Call Ask(InterfaceTexts.strFrInterfaceTheServerIsUnwillingToProcessTheRequest)
            Return True
        ElseIf MsgLow.Contains(SystemMessages.strFrSystemMessagecannotperformthisoperationonbuiltinaccounts) Then
            Call Ask(InterfaceTexts.strFrInterfaceThisoperationcannotbeperformedonbuiltinaccounts)
            Return True
        ElseIf MsgLow.Contains(SystemMessages.strFrSystemMessagetheserverisnotoperational) Then
            Call Ask(InterfaceTexts.strFrInterfaceTheDomainControllerofyourdomainisnotoperational)
            Return True
        ElseIf MsgLow.Contains(SystemMessages.strFrSystemMessagenoprintersareintsalled) Then
            Call Ask(InterfaceTexts.strFrInterfaceNoPrintersareinstalled)
            Return True
        End If
    End Function
    ''' <summary>
    ''' True means suppress. A cleared show-error flag suppresses everything that reached this
    ''' point, and the listed messages (no such object, thread aborted or interrupted, connection
    ''' refused) are always silent. With no match, the implicit result is False.
    ''' </summary>
    Private Function ExitOnNoMessage() As Boolean
        If Startup.boolFrShowError = False Then
            Return True
        ElseIf MsgLow.Contains(SystemMessages.strFrSystemMessagethereisnosuchobject) Then
            Return True
        ElseIf MsgLow.Contains(SystemMessages.strFrSystemMessagethreadwasbeingaborted) Then
            Return True
        ElseIf MsgLow.Contains(SystemMessages.strFrSystemMessagethreadwasinterruptedfromawaitingstate) Then
            Return True
        ElseIf MsgLow.Contains(SystemMessages.strFrSystemMessageConnectiontargetmachineactivelyrefusedit) Then
            Return True
        End If
    End Function
    Private Sub ShowError()
        If Startup.boolFrShowError = False Then Exit Sub
        ' Shows the failing method, the stack trace and the message. A missing TargetSite or
        ' StackTrace throws here, and FormErCon absorbs it.
        Call Ask(InterfaceControlTexts.strFrIntererrorinmethodRDP(Me.Ex.TargetSite.ToString(), Me.Ex.StackTrace.ToString(), Me.Ex.Message))
    End Sub
    ''' <summary>
    ''' Both overloads make an Ask owned by Form and titled strFrInterfaceError. The second also
    ''' passes the link flag.
    ''' </summary>
    Private Sub Ask(strText As String)
        Dim myAsk As New Ask(Me.Form)
        myAsk.AskMessageBox(strText, InterfaceTexts.strFrInterfaceError)
    End Sub
    Private Sub Ask(strText As String, sIsWithLink As Boolean)
        Dim myAsk As New Ask(Me.Form)
        myAsk.AskMessageBox(strText, InterfaceTexts.strFrInterfaceError, sIsWithLink)
    End Sub

    ''' <summary>
    ''' The first read with no form set caches FrFirstFormSecond into myForm, so later reads keep
    ''' that form.
    ''' </summary>
    Private Property Form() As FormSecond
        Get
            If myForm Is Nothing Then myForm = Objects.FrFirstFormSecond
            Return Me.myForm
        End Get
        Set(ByVal value As FormSecond)
            myForm = value
        End Set
    End Property
    Private myForm As FormSecond
    ''' <summary>
    ''' A parameterless signature that lets DoAll and DoCursorToDefault be passed to Control.Invoke.
    ''' </summary>
    Private Delegate Sub NotifyStreamData()
End Class
