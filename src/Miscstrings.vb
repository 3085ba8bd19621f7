''' <summary>
''' Visual Basic string literals have no escape sequences, so every backslash below is a literal
''' character.
''' </summary>
Module MiscStrings

	''' <summary>
	''' "BSSID" contains "SSID", so a plain substring test for strFrMiscSSID also matches a line
	''' holding strFrMiscBSSID. To tell them apart, test for the longer value first.
	''' </summary>
	Friend strFrMiscSSID As String = "SSID"
	Friend strFrMiscBSSID As String = "BSSID"
	Friend strFrMiscRootInternetAddress As String = "0.0.0.0"
	''' <summary>
	''' This is a composite format string. String.Format(strFrMiscSlashSidIsZero, x) puts x between
	''' "SID=" and "&gt;", giving "/&lt;SID=" &amp; x &amp; "&gt;".
	''' </summary>
	Friend strFrMiscSlashSidIsZero As String = "/<SID={0}>"
	''' <summary>
	''' This follows the ADSI form for binding to an object by its SID. The SID text replaces {0}.
	''' </summary>
	Friend strFrMiscLDAPsidIsZero As String = "LDAP://<SID={0}>"
	Friend strFrMiscFiveOneThree As String = "-513"
	Friend strFrMiscFiveOneFive As String = "-515"
	Friend strFrMiscLDAPDP As String = "LDAP:"
	Friend strFrMiscDis As String = "dis"
	Friend strFrMiscFourStars As String = "****"
	''' <summary>
	''' Upper- and lower-case spellings are separate fields, here and in the pairs below. A
	''' case-sensitive comparison must try both, while a case-insensitive one needs only one.
	''' </summary>
	Friend strFrMiscCNlargeIs As String = "CN="
	Friend strFrMiscCNsmallIs As String = "cn="
	Friend strFrMiscLDAPlargeDS As String = "LDAP://"
	Friend strFrMiscLDAPsmallDS As String = "ldap://"
	Friend strFrMiscSIDstart As String = "S-"
	''' <summary>
	''' Any string that starts with "S-1-" also starts with strFrMiscSIDstart, so the shorter prefix
	''' is the looser test.
	''' </summary>
	Friend strFrMiscSIDfiveStart As String = "S-1-"
	Friend strFrMiscSlashRootDSE As String = "/RootDSE"
	''' <summary>
	''' This and strFrMiscSlashPartitions both end with a comma, so an appended distinguished name
	''' completes the path, as in "/CN=partitions," &amp; "CN=Configuration,DC=x".
	''' </summary>
	Friend strFrMiscSlashExtendedRights As String = "/CN=extended-rights,"
	Friend strFrMiscSlashPartitions As String = "/CN=partitions,"
	Friend strFrMiscstrFormTypeDP As String = "strFormType:"
	Friend strFrMiscStrDoTypeDP As String = "StrDoType:"
	Friend strFrMiscStrUrlDP As String = "Url:"
	Friend strFrMiscLDAPlarge As String = "LDAP"
	Friend strFrMiscLDAPsmall As String = "ldap"
	''' <summary>
	''' A literal backslash, then "0", then "ADEL:", seven characters in all.
	''' </summary>
	Friend strFrMiscDeletedObjectIdentifier As String = "\0ADEL:"
	Friend strFrMiscSpace As String = " "
	Friend strFrMiscNineDots As String = "........."
	Friend strFrMiscDClargeIs As String = "DC="
	Friend strFrMiscDCsmallIs As String = "dc="
	Friend strFrMiscOUlargeIs As String = "OU="
	Friend strFrMiscOUsmallIs As String = "ou="
	Friend strFrMiscLdapDSDCsmall As String = "LDAP://dc="
	Friend strFrMiscCommaDClarge As String = ",DC="
	Friend strFrMiscCommaDCsmall As String = ",dc="
	Friend strFrMiscSlashDCsmall As String = "/dc="
	Friend strFrMiscDoubleStripeSpace As String = "-- "
	Friend strFrMiscCommaSpace As String = ", "
	Friend strFrMiscEightStars As String = "********"
	''' <summary>
	''' Same value as strFrMiscTriplewpoint. Changing one does not change the other.
	''' </summary>
	Friend strFrMiscwwwdot As String = "www."
	''' <summary>
	''' One backslash. strFrMiscBackSlashBackSlash holds two and strFrMisctripleBackSlash three.
	''' </summary>
	Friend strFrMiscBackSlash As String = "\"
	''' <summary>
	''' In distinguished-name syntax, a backslash before a comma or an equals sign makes that
	''' character part of a value rather than a separator. Each of these two fields is two
	''' characters long.
	''' </summary>
	Friend strFrMiscBackSlashComma As String = "\,"
	Friend strFrMiscBackSlashEquals As String = "\="
	Friend strFrMiscOUlarge As String = "OU"
	Friend strFrMiscOUsmall As String = "ou"
	Friend strFrMiscSMTPLargeDP As String = "SMTP:"
	Friend strFrMiscX400LargeDP As String = "X400:"
	Friend strFrMiscSMTPSmallDP As String = "smtp:"
	Friend strFrMiscX400SmallDP As String = "x400:"
	''' <summary>
	''' This equals strFrMiscRubble2 &amp; strFrMiscDExclamation, that is "^*&amp;%" &amp; "!!".
	''' strFrMiscRubble4 is strFrMiscRubble3 with its characters reversed.
	''' </summary>
	Friend strFrMiscRubble1 As String = "^*&%!!"
	Friend strFrMiscDExclamation As String = "!!"
	Friend strFrMiscRubble2 As String = "^*&%"
	Friend strFrMiscSlashBackSlash As String = "\/"
	Friend strFrMiscRubble3 As String = "@#$"
	Friend strFrMiscRubble4 As String = "$#@"
	Friend strFrMiscTripleRoof As String = "^^^"
	''' <summary>
	''' The leading space is part of the value: 5 &amp; strFrMiscPasswordsRemembered gives "5
	''' passwords remembered".
	''' </summary>
	Friend strFrMiscPasswordsRemembered As String = " passwords remembered"
	''' <summary>
	''' Like strFrMiscPasswordsRemembered, these start with a space so a number can go directly
	''' before them: 8 &amp; strFrMisccharacters gives "8 characters".
	''' </summary>
	Friend strFrMisccharacters As String = " characters"
	Friend strFrMiscattempts As String = " attempts"
	''' <summary>
	''' The trailing backslash ends the prefix, so a name appended directly needs no extra
	''' separator: "builtin\" &amp; name.
	''' </summary>
	Friend strFrMiscBuiltinBackSlash As String = "builtin\"
	''' <summary>
	''' Unlike strFrMiscLDAPsidIsZero, this has no closing "&gt;", so the appended text must supply
	''' it.
	''' </summary>
	Friend strFrMiscLDAPSID As String = "LDAP://<SID="
	Friend strFrMiscAllow As String = "allow"
	Friend strFrMiscBackSlashBackSlash As String = "\\"
	Friend strFrMisctripleBackSlash As String = "\\\"
	Friend strFrMiscsmtpSmall As String = "smtp"
	Friend strFrMiscsmtpLarge As String = "SMTP"
	Friend strFrMiscnotesSmall As String = "notes"
	Friend strFrMiscnotesLarge As String = "NOTES"
	Friend strFrMiscmsSmall As String = "ms"
	Friend strFrMiscmsLarge As String = "MS"
	Friend strFrMiscx400Small As String = "x400"
	Friend strFrMiscx400Large As String = "X400"
	Friend strFrMiscLocal As String = "local"
	Friend strFrMiscGlobal As String = "global"
	Friend strFrMiscxp As String = "xp"
	Friend strFrMiscvista As String = "vista"
	Friend strFrMisc0 As String = "0"
	Friend strFrMisc1 As String = "1"
	Friend strFrMisc7 As String = "7"
	Friend strFrMisc6 As String = "6"
	Friend strFrMisc4 As String = "4"
	Friend strFrMisc5 As String = "5"
	Friend strFrMisc2000 As String = "2000"
	Friend strFrMisc2003 As String = "2003"
	Friend strFrMisc2008 As String = "2008"
	Friend strFrMisc2012 As String = "2012"
	Friend strFrMiscTriplePoint As String = "..."
	Friend strFrMiscTriplewpoint As String = "www."
	Friend strFrMiscDotTxt As String = ".txt"
	Friend strFrMiscDotAcp As String = ".acp"
	Friend strFrMiscDotMap As String = ".map"
	Friend strFrMiscDotSna As String = ".sna"
	''' <summary>
	''' "C" &amp; strFrMiscDollarSlash gives "C$\", and "C" &amp; strFrMiscDPBackSlash gives "C:\".
	''' </summary>
	Friend strFrMiscDollarSlash As String = "$\"
	''' <summary>
	''' It begins with a backslash, so it suits a folder path without a trailing backslash. A path
	''' that already ends in one would get a doubled separator.
	''' </summary>
	Friend strFrMiscSlashTemp As String = "\Temp"
	Friend strFrMiscDotXml As String = ".xml"
	Friend strFrMiscDPBackSlash As String = ":\"
	Friend strFrMiscDPSpace As String = ": "
	Friend strFrMiscSlashOis As String = "/o="
	Friend strFrMiscSlashOUIs As String = "/ou="
	Friend strFrMiscSlashCNisRecipientsSlashCNis As String = "/cn=Recipients/cn="
	Friend strFrMiscSlashCNisConfigurationSlashServersis As String = "/cn=Configuration/cn=Servers/cn="
	Friend strFrMiscSlashRoot As String = "/root,"
	Friend strFrMiscSpaceApostrophe As String = " '"
	Friend strFrMiscSpacePercentage As String = " %"
	Friend strFrMiscWinntDPDS As String = "WinNT://"
	Friend strFrMiscwinntDPDSbuiltinSlash As String = "WinNT://builtin/"
	Friend strFrMiscCommaComputer As String = ",computer"
	Friend strFrMiscSlashAudioSlash As String = "/audio/"
	Friend strFrMiscSlashTextSlash As String = "/text/"
	Friend strFrMiscUsers As String = "Users"
	Friend strFrMiscDocumentsandSettings As String = "Documents and Settings"
	Friend strFrMiscDotDat As String = ".dat"
	''' <summary>
	''' The leading backslash joins it directly to a folder path: folder &amp; "\ntuser.dat".
	''' </summary>
	Friend strFrMiscBackSlashNTUserDotDat As String = "\ntuser.dat"
	Friend strFrMiscDotLog As String = ".log"
	Friend strFrMiscRemarks As String = "Remarks"
	Friend strFrMiscERROR As String = "ERROR"
	''' <summary>
	''' A numeric format string: 10.ToString("X2") gives "0A", two upper-case hex digits.
	''' </summary>
	Friend strFrMiscX2 As String = "X2"
	Friend strFrMisc01 As String = "01"
	Friend strFrMisc100 As String = "100"
	Friend strFrMisc80 As String = "80"
	Friend strFrMisc60 As String = "60"
	Friend strFrMisc40 As String = "40"
	Friend strFrMisc20 As String = "20"
	Friend strFrMiscUnderscoreClasses As String = "_CLASSES"
	Friend strFrMiscBuiltin As String = "Builtin"
	Friend strFrMiscadministrator As String = "Administrator"
	Friend strFrMiscsystem As String = "System"
	Friend strFrMiscDoubleApostrophe As String = "''"
	''' <summary>
	''' The leading space keeps the switch apart from the text before it. Because of the trailing
	''' colon, the target is appended with no space.
	''' </summary>
	Friend strFrMiscMstscCommandLine As String = " /v:"
	''' <summary>
	''' Same value as strFrMiscDoubleZero, and strFrMisc0 matches strFrMiscZero. Each pair is
	''' separate.
	''' </summary>
	Friend strFrMiscDoubleNull As String = "00"
	''' <summary>
	''' Joined with strFrMiscSpaceMS, "&lt;1" &amp; " ms" gives "&lt;1 ms". A whole number gives,
	''' for example, "12 ms".
	''' </summary>
	Friend strFrMiscSmallerThanOne As String = "<1"
	Friend strFrMiscSpaceMS As String = " ms"
	Friend strFrMiscSpaceStarSpace As String = " * "
	''' <summary>
	''' Literal text. The ampersands and vbCrLf here are characters, not operators.
	''' </summary>
	Friend strFrMiscSpacevbCrLfSpace As String = " & vbCrLf & "
	Friend strFrMiscmsgboxSpace As String = "msgbox "
	Friend strFrMiscCommaZeroComma As String = ",0,"
	Friend strFrMiscRemoteSpace As String = "REMOTE "
	Friend strFrMiscDoubleZero As String = "00"
	Friend strFrMiscZero As String = "0"
	''' <summary>
	''' ^ and $ anchor the pattern, so the whole input must match. The part before @ must start and
	''' end with a letter or digit, with hyphens, dots and word characters allowed between. A single
	''' character is enough, since the middle group may occur zero times. Each domain label starts
	''' and ends with a letter or digit and is followed by a dot. The final label is 2 to 9 letters.
	''' </summary>
	Friend strFrMiscEmailpattern As String = "^([0-9a-zA-Z]([-\.\w]*[0-9a-zA-Z])*@([0-9a-zA-Z][-\w]*[0-9a-zA-Z]\.)+[a-zA-Z]{2,9})$"
	Friend strFrMiscUnlimited As String = "Unlimited"
	Friend strFrMiscFile1 As String = "File 1"
	Friend strFrMisc3000 As String = "3000"
	Friend strFrMiscBLOGspace As String = "BLOG "
	Friend strFrMiscReadspace As String = "Read "
	''' <summary>
	''' Left open, so the text appended after it must end with ")".
	''' </summary>
	Friend strFrMiscProfileAccessPrefix As String = "(A;;0x3;;;"

End Module
