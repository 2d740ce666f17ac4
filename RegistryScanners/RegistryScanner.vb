Imports Microsoft.Win32
Imports System.Text

''' <summary>
''' Scans the registry for entries that point at files or folders which no longer exist, and for key
''' trees that hold nothing, and queues each finding through Enqueue. All the recursive walks share
''' the members scanKey, entryName, entryData and keyTreeEmpty, so two walks must not run at the
''' same time on one instance. Every catch rethrows CancelledException, so a stop unwinds the whole
''' recursion at once. Any other exception is logged and the walk goes on with the next item.
''' </summary>
Public Class RegistryScanner
    Inherits PacedRequester

    ''' <summary>
    ''' Builds the result one character at a time. A character that IsAsciiLetter accepts is copied
    ''' as it is, and any other goes through Rot13. For example, if neither pattern matched "n" or
    ''' "Q", then "nQ" would come out as "aD". A failure other than cancellation is logged and gives
    ''' an empty string.
    ''' </summary>
    Private Shared Function DecodeKeyName(name As String) As String
        Dim ret As String = ""

        Try
            For i As Integer = 0 To name.Length - 1
                Dim ch As Char = name(i)
                If IsAsciiLetter(ch) Then
                    ret += ch
                Else
                    ' Rot13 takes a String, so the Char is widened to a one-character string and
                    ' the first character of the result is appended.
                    ret &= Rot13(ch)
                End If
            Next
            Return ret
        Catch ex As CancelledException
            Throw
        Catch ex As Exception
            MessageDialog.LogException(ex)
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' True when the character matches the pattern of IsSpecialCharacter or the pattern of
    ''' IsPatternCharacter; OrElse skips the second regex once the first has matched. Which
    ''' characters qualify is set only by those two patterns. A regex failure is logged and gives
    ''' False.
    ''' </summary>
    Public Shared Function IsAsciiLetter(ch As Char) As Boolean
        Try
            If IsSpecialCharacter(ch) OrElse IsPatternCharacter(ch) Then Return True
        Catch ex As CancelledException
            Throw
        Catch ex As Exception
            MessageDialog.LogException(ex)
        End Try
        Return False
    End Function

    Public Shared Function IsSpecialCharacter(ch As Char) As Boolean
        ' The character is tested as a one-character string, and Regex.IsMatch looks for a match
        ' anywhere in it, so the pattern only has to accept that one character.
        If System.Text.RegularExpressions.Regex.IsMatch(ch.ToString(), Module1.DecodeString("hnfzv7gf3a06849c53e1c0f3a220b7cf535844b0b7a", 2)) Then
            Return True
        End If
        Return False
    End Function
    Public Shared Function IsPatternCharacter(ch As Char) As Boolean
        ' Same test as IsSpecialCharacter but with a second pattern; the two results are combined
        ' only in IsAsciiLetter.
        If System.Text.RegularExpressions.Regex.IsMatch(ch.ToString(), Module1.DecodeString("y30ivje5e5fd671e8ef26820da4430e70d59ff7add", 11)) Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Decides whether ScanSubKeys skips a key together with its whole subtree. The path is
    ''' lowercased once, and the literals are compared against that lowercased form.
    ''' </summary>
    Private Shared Function IsExcludedKey(keyPath As String) As Boolean
        keyPath = keyPath.ToLower

        ' This test looks for the literal anywhere in the path, so it also catches every
        ' descendant of a matching key.
        If keyPath.Contains(Module1.DecodeString("dbd5d42b4c0c163f779d7bdddece73780426f13c", 3)) Then Return True

        ' The Case tests need an exact match of the full path, so a child of a listed key passes
        ' here unless the Contains test above caught it.
        Select Case keyPath.ToLower
            Case Module1.DecodeString("75f18f65393f8ffe0ac0358410a5fb8b33e59fee", 3) : Return True
            Case Module1.DecodeString("ea85f4705f0338af773348fed54ff46d6fa514c6", 3) : Return True
            Case Module1.DecodeString("b141dd22d273f104d7acdd7b9e91a5a14d18b9f3", 3) : Return True
            Case Module1.DecodeString("8a818cfdd5d80c043bb26b9aa42523b7f620c6a2", 3) : Return True
            Case Module1.DecodeString("c3e1672f1c310a4b74050b2c5bc42fcc046e846d", 3) : Return True
            Case Module1.DecodeString("8bff0bda2b6339b1adf4333fa5f8f145e0e6dd9c", 3) : Return True
            Case Module1.DecodeString("75f18f65393f8ffe0ac0358410a5fb8b33e59fee", 3) : Return True
            Case Module1.DecodeString("3ce08ed1a5ce123dfb4d757f9f8d6072a8021300", 3) : Return True
            Case Module1.DecodeString("09552ea3f053d3462e278eac183ea0dbddac6a1f", 3) : Return True
            Case Module1.DecodeString("a7496d11f5e41e779d46b8630749250a0491ba2a", 3) : Return True
            Case Module1.DecodeString("91f54e9d379d882b79adde310db139cd652ab6a7", 3) : Return True
            Case Module1.DecodeString("f6ca9b589b6d29b6234a7b1161a77ec33e55e518", 3) : Return True
            Case Module1.DecodeString("75f18f65393f8ffe0ac0358410a5fb8b33e59fee", 3) : Return True
            Case Module1.DecodeString("7a14ece3fc447051afe13b777bcea4d69377e37f", 3) : Return True
            Case Module1.DecodeString("097da321bb883df465d329ddf0e9d80dec2896f9", 3) : Return True
            Case Module1.DecodeString("aafd54ebf1512d3ecbb24a4d00c89060f2b0d43f", 3) : Return True
            Case Module1.DecodeString("75f18f65393f8ffe0ac0358410a5fb8b33e59fee", 3) : Return True
            Case Module1.DecodeString("7540c3eddeb2a09dbbc5db62d662026ef81ad094", 3) : Return True
            Case Module1.DecodeString("25cea4be2383355cd496cfd542929d0dabe61fdf", 3) : Return True
            Case Module1.DecodeString("8e1033f072669f1adcf605e20a202d777204ee32", 3) : Return True
            Case Module1.DecodeString("f733aed2399833e11aabf01a6fa35589767961c8", 3) : Return True
            Case Module1.DecodeString("4bef2c84b952a96856bce177c66475660f0f9743", 3) : Return True
            Case Module1.DecodeString("75f18f65393f8ffe0ac0358410a5fb8b33e59fee", 3) : Return True
            Case Module1.DecodeString("8e1033f072669f1adcf605e20a202d777204ee32", 3) : Return True
            Case Module1.DecodeString("58c17179b6ba236c95292f8b2eb978f42ba039fc", 3) : Return True
            Case Module1.DecodeString("294e7e5ed59eedd6f95a9db383e5e7ea62314804", 3) : Return True
            Case Module1.DecodeString("e4f8a257b6bf2e3213d76f86493730f3d433f86b", 3) : Return True
            Case Module1.DecodeString("0abb72bc554f1364eacedfd8a647daf312aafd51", 3) : Return True
            Case Module1.DecodeString("b7a938a36ab65f5cfad0062b198de9ad92fa08d5", 3) : Return True
            Case Module1.DecodeString("447d558025238d304c9a0bdf9b1fe53c1fad678e", 3) : Return True
            Case Module1.DecodeString("7a14ece3fc447051afe13b777bcea4d69377e37f", 3) : Return True
            Case Module1.DecodeString("a7496d11f5e41e779d46b8630749250a0491ba2a", 3) : Return True
            Case Module1.DecodeString("a195bf9c4e829608be9cdd29552d5733453b2c51", 3) : Return True
            Case Module1.DecodeString("21c752fb5f2695b0732a9685e22413a03a13e52b", 3) : Return True
            Case Module1.DecodeString("18394f96fcb7bbfd3451e7b36026c326f72bbc82", 3) : Return True
            Case Module1.DecodeString("9799b085792cd1c25bc3680e596db8c0e1011d5d", 3) : Return True
            Case Module1.DecodeString("f733aed2399833e11aabf01a6fa35589767961c8", 3) : Return True
            Case Module1.DecodeString("b141dd22d273f104d7acdd7b9e91a5a14d18b9f3", 3) : Return True
            Case Module1.DecodeString("f733aed2399833e11aabf01a6fa35589767961c8", 3) : Return True
            Case Module1.DecodeString("6903cb10d2a83868515df98d3e289917e58c0b94", 3) : Return True
            Case Module1.DecodeString("8861cc06daeb952ad0109349fa0cd6174b7606c4", 3) : Return True
            Case Module1.DecodeString("6d475ec0f668c7b2c1da7bcd4254a0152edf981b", 3) : Return True
        End Select

        Return False
    End Function

    ''' <summary>
    ''' Swaps each ASCII letter with the letter 13 places away and keeps its case; every other
    ''' character passes through unchanged. For example, 'a' (97) becomes 'n' (110), 'N' (78)
    ''' becomes 'A' (65), and '5' stays '5'. Applying it twice gives back the input. A failure other
    ''' than cancellation is logged and gives an empty string.
    ''' </summary>
    Private Shared Function Rot13(text As String) As String
        Dim ret As String = ""

        Try
            Dim ch As Integer

            For i As Integer = 0 To text.Length - 1
                ch = Asc(text(i))

                ' Lower-case a to m move forward 13 and n to z move back 13, and the upper-case
                ' branches do the same, so a letter never leaves its own 26-letter range.
                If (ch >= 97 And ch <= 109) Then
                    ch += 13
                ElseIf (ch >= 110 And ch <= 122) Then
                    ch -= 13
                ElseIf (ch >= 65 And ch <= 77) Then
                    ch += 13
                ElseIf (ch >= 78 And ch <= 90) Then
                    ch -= 13
                End If
                ret &= ChrW(ch)
            Next
            Return ret
        Catch ex As CancelledException
            Throw
        Catch ex As Exception
            MessageDialog.LogException(ex)
        End Try
        Return ""
    End Function

#Region "Вспомогательные"
    ''' <summary>
    ''' Queues keyPath as a finding when HasEmptyValue reports it. If that test fails for any reason
    ''' other than cancellation, the failure is logged and the key is simply not reported.
    ''' </summary>
    Private Sub ReportEmptyValueKey(hive As RegistryKey, keyPath As String)
        Try
            If HasEmptyValue(hive, keyPath) Then
                Me.Enqueue(Module1.DecodeString("", 3), keyPath, "", "", Localizator.SG.Tr(Module1.DecodeString("", 3), 2226, New Object() {}), Module1.DecodeString("", 3))
            End If
        Catch ex As CancelledException
            Throw
        Catch ex As Exception
            MessageDialog.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Walks every key below keyPath depth first. Each descendant goes to ReportEmptyValueKey
    ''' before the walk enters that descendant's children, and the starting key itself is never
    ''' tested. A missing hive or key ends the walk without a finding.
    ''' </summary>
    Private Sub ScanEmptyValueKeys(hive As RegistryKey, keyPath As String)
        Dim rKey As RegistryKey
        Dim item As String
        Dim names() As String

        Try
            If hive Is Nothing Then Exit Sub
            rKey = hive.OpenSubKey(keyPath, False)
            If (rKey Is Nothing) Then Exit Sub

            ' The child names are read and the handle is closed before recursing, so open handles
            ' do not pile up with the depth of the tree.
            names = rKey.GetSubKeyNames
            rKey.Close()
            For x As Integer = 0 To names.Length - 1
                item = names(x)
                ' A failure on one child is logged and the loop continues with the next sibling;
                ' only cancellation leaves the loop.
                Try
                    ReportEmptyValueKey(hive, keyPath + Module1.DecodeString("7516b9d45ff2bb6280fefe11dc0de30c8e3e91af", 6) + item)
                    ScanEmptyValueKeys(hive, keyPath + Module1.DecodeString("68bfa35e6753fa88569d3984e3c8ced1e441508b", 6) + item)
                Catch ex As CancelledException
                    Throw
                Catch ex As Exception
                    MessageDialog.LogException(ex)
                End Try
            Next
        Catch ex As CancelledException
            Throw
        Catch ex As Exception
            MessageDialog.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Folds one key into keyTreeEmpty with And. Once any key in the tree tests non-empty, the flag
    ''' stays False until ScanForEmptyKeys sets it back to True. A failure while testing is logged
    ''' and leaves the flag as it was.
    ''' </summary>
    Private Sub CheckKeyEmpty(hive As RegistryKey, keyPath As String)
        Try
            keyTreeEmpty = keyTreeEmpty And IsKeyEmpty(hive, keyPath)
        Catch ex As CancelledException
            Throw
        Catch ex As Exception
            MessageDialog.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same depth-first walk as ScanEmptyValueKeys, but each descendant goes to CheckKeyEmpty.
    ''' After the walk, keyTreeEmpty tells whether every key below keyPath was empty.
    ''' </summary>
    Private Sub ScanEmptyKeys(hive As RegistryKey, keyPath As String)
        Dim item As String 'Текущий обрабатываемый элемент
        Dim names() As String 'список под-ключей

        Dim subkey As RegistryKey

        Try
            If hive Is Nothing Then Exit Sub
            subkey = hive.OpenSubKey(keyPath, False)
            If subkey Is Nothing Then Exit Sub
            names = subkey.GetSubKeyNames
            subkey.Close()

            For x As Integer = 0 To names.Length - 1
                item = names(x)

                Try
                    CheckKeyEmpty(hive, keyPath + Module1.DecodeString("d3a2246ab09ef4249bac1a5a320a7ecbe8fa2ff94136a273083530f8ee2ae5ea", 2) + item)
                    Me.ScanEmptyKeys(hive, keyPath + Module1.DecodeString("248018e73398ff5036598511424feb7d9ae91f6d", 2) + item)
                Catch ex As CancelledException
                    Throw
                Catch ex As Exception
                    MessageDialog.LogException(ex)
                End Try
            Next
        Catch ex As CancelledException
            Throw
        Catch ex As Exception
            MessageDialog.LogException(ex)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Runs three passes in a fixed order: first the empty-key and empty-value pass over
    ''' LocalMachine, then the missing-path scan from a start key in CurrentUser, then the same scan
    ''' from one in LocalMachine. Run has no catch, so a CancelledException from any pass skips the
    ''' passes after it.
    ''' </summary>
    Protected Overrides Sub Run()
        Dim A As Integer = 10
        ScanForEmptyKeys()
        ProcessHive(Microsoft.Win32.Registry.CurrentUser, Module1.DecodeString("d291e095db181e853220f85c97431ed827074b52", A))
        ProcessHive(Microsoft.Win32.Registry.LocalMachine, Module1.DecodeString("613d46349e8a188f03351b8b7de19836ac3b5dcf", A))
    End Sub

#Region "Рекурсивный перебор"
    ''' <summary>
    ''' Checks the values of the start key itself and then walks its subkeys. ScanSubKeys only looks
    ''' at children, so without the ScanValues call the start key's own values would never be
    ''' examined.
    ''' </summary>
    Public Sub ProcessHive(hive As RegistryKey, keyPath As String)
        ScanValues(hive, keyPath)
        ScanSubKeys(hive, keyPath)
    End Sub

    ''' <summary>
    ''' Works in two phases. First, each direct child of one LocalMachine key is reported when that
    ''' child and every key below it test empty. Second, every descendant of each child of another
    ''' LocalMachine key is checked, and those with an empty value are reported. A failure in the
    ''' first phase other than cancellation is logged and skips the second phase entirely.
    ''' </summary>
    Public Sub ScanForEmptyKeys()
        Dim names() As String

        Dim A As Integer = 19
        SetStatus(Module1.DecodeString("09745851e396ba2909a156fe2df348290b6c2830", A))
        CheckCancelled()

        Try
            ' The key is opened writable. If write access is refused, OpenSubKey throws and the
            ' catch below ends the method.
            scanKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(Module1.DecodeString("fc30b75a0e11ecef3d8ea891ec4ad9fcc29629ea", A), True)

            If Not scanKey Is Nothing Then
                names = scanKey.GetSubKeyNames
                For x As Integer = 0 To names.Length - 1
                    entryName = names(x)

                    SetStatus(Module1.DecodeString("09745851e396ba2909a156fe2df348290b6c2830", A) + entryName)
                    CheckCancelled()

                    ' The child is checked first and then all of its descendants, so keyTreeEmpty
                    ' covers the whole subtree before the decision below. The And can only clear
                    ' the flag, so it has to be True when each child's check begins.
                    CheckKeyEmpty(Microsoft.Win32.Registry.LocalMachine, Module1.DecodeString("fc30b75a0e11ecef3d8ea891ec4ad9fcc29629ea", A) + entryName)
                    Me.ScanEmptyKeys(Microsoft.Win32.Registry.LocalMachine, Module1.DecodeString("fc30b75a0e11ecef3d8ea891ec4ad9fcc29629ea", A) + entryName)

                    If keyTreeEmpty Then
                        Me.Enqueue(Module1.DecodeString("", A), Module1.DecodeString("", A) + entryName, "", "", Localizator.SG.Tr(Module1.DecodeString("", A), 2226, New Object() {}), Module1.DecodeString("", A))
                    End If
                    ' Resets the flag for the next child. Without this reset, one non-empty tree
                    ' would stop every later sibling from being reported.
                    keyTreeEmpty = True
                Next
            End If
        Catch ex As CancelledException
            Throw
        Catch ex As Exception
            MessageDialog.LogException(ex)
            Exit Sub
        End Try

        ' The second phase is reached only when the first phase ended without an exception.
        SetStatus(Module1.DecodeString("eeda1c7848d59b6ae1b6e540d5d4ca1944fcdfd7", A))
        CheckCancelled()

        Try
            scanKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(Module1.DecodeString("01c17fa6e85aa407bd06d68726a7a203d69f0b6f", A), True)

            If Not scanKey Is Nothing Then
                names = scanKey.GetSubKeyNames
                For x As Integer = 0 To names.Length - 1
                    entryName = names(x)

                    SetStatus(Module1.DecodeString("eeda1c7848d59b6ae1b6e540d5d4ca1944fcdfd7", A) + entryName)
                    CheckCancelled()
                    ' Only the descendants of each child are tested for empty values, because
                    ' ScanEmptyValueKeys never tests the key it starts from.
                    Me.ScanEmptyValueKeys(Microsoft.Win32.Registry.LocalMachine, Module1.DecodeString("01c17fa6e85aa407bd06d68726a7a203d69f0b6f", A) + entryName)
                Next
            End If
        Catch ex As CancelledException
            Throw
        Catch ex As Exception
            MessageDialog.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' ScanSubKeys sends keys whose lowercased path ends with a given suffix here. Instead of
    ''' reading value data, this method passes each value name through DecodeKeyName. It queues the
    ''' entry when the decoded text is a rooted path at which nothing exists, with the decoded text
    ''' as the entry's data and the original name as its value name.
    ''' </summary>
    Public Sub ReportRot13Values(hive As RegistryKey, keyPath As String)
        Dim names() As String

        Try
            scanKey = hive.OpenSubKey(keyPath, True)
            If scanKey Is Nothing Then Exit Sub

            names = scanKey.GetValueNames
            For x As Integer = 0 To names.Length - 1
                entryName = names(x)
                SetStatus(Module1.DecodeString("", 19) + keyPath + Module1.DecodeString("", 19) + entryName)
                CheckCancelled()

                Try
                    ' A failure on one value is logged and the loop moves on to the next value
                    ' name.
                    entryData = DecodeKeyName(entryName)
                    If EmptyValueTest.IsMissingPath(entryData) Then
                        Me.Enqueue(hive.Name, keyPath, entryName, entryData, Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Module1.DecodeString("", 19), 2227, New Object() {}), 2227, New Object() {}), 2227, New Object() {}), Module1.DecodeString("", 19))
                    End If
                Catch ex As Exception
                    MessageDialog.LogException(ex)
                End Try
            Next
            scanKey.Close()
        Catch ex As CancelledException
            Throw
        Catch ex As Exception
            MessageDialog.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Recursive walk over the children of keyPath. Each child whose path IsExcludedKey does not
    ''' exclude gets a status update and a cancellation check. Then its values are examined by
    ''' ReportRot13Values or ScanValues, and its own children are walked. An excluded child is
    ''' skipped together with its whole subtree.
    ''' </summary>
    Private Sub ScanSubKeys(hive As RegistryKey, keyPath As String)
        Dim subkey As RegistryKey
        Dim item As String 'Текущий обрабатываемый элемент
        Dim names() As String 'список под-ключей

        Try
            ' The key is opened writable. Where that is refused, OpenSubKey throws, the catch at
            ' the end logs it, and this whole subtree is skipped.
            subkey = hive.OpenSubKey(keyPath, True)
            If subkey Is Nothing Then Exit Sub

            names = subkey.GetSubKeyNames
            subkey.Close()
            For x As Integer = 0 To names.Length - 1
                item = names(x)

                Try
                    If Not IsExcludedKey(keyPath + Module1.DecodeString("aaafb5a81e85875789feaf54f8785e7406d0bfd5", 14) + item) Then
                        SetStatus(Module1.DecodeString("", 14) + keyPath + Module1.DecodeString("aaafb5a81e85875789feaf54f8785e7406d0bfd5", 14) + item)
                        CheckCancelled()

                        ' At the hive root, where keyPath is empty, the child name alone becomes
                        ' the path for ScanValues and for the recursion.
                        If keyPath = "" Then
                            Me.ScanValues(hive, item)
                            Me.ScanSubKeys(hive, item)
                        Else
                            ' The suffix test runs on the lowercased full path, so a key matches
                            ' whatever the case of its name. A matching key has its value names
                            ' decoded, and its data is never read.
                            If (keyPath + Module1.DecodeString("aaafb5a81e85875789feaf54f8785e7406d0bfd5", 14) + item).ToLower.EndsWith(Module1.DecodeString("75f18f65393f8ffe0ac0358410a5fb8b33e59fee", 14)) Then
                                ReportRot13Values(hive, keyPath + Module1.DecodeString("aaafb5a81e85875789feaf54f8785e7406d0bfd5", 14) + item)
                            Else
                                Me.ScanValues(hive, keyPath + Module1.DecodeString("aaafb5a81e85875789feaf54f8785e7406d0bfd5", 14) + item)
                            End If
                            Me.ScanSubKeys(hive, keyPath + Module1.DecodeString("aaafb5a81e85875789feaf54f8785e7406d0bfd5", 14) + item)
                        End If
                    End If
                Catch ex As CancelledException
                    Throw
                Catch ex As Exception
                    MessageDialog.LogException(ex)
                End Try
            Next
        Catch ex As CancelledException
            Throw
        Catch ex As Exception
            MessageDialog.LogException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reads each value's data and queues the value when its name, or failing that its data, is a
    ''' rooted path at which no file or folder exists. Only String and ExpandString data is read.
    ''' Every other kind counts as empty data, so such a value can be reported only through its
    ''' name.
    ''' </summary>
    Private Sub ScanValues(ByVal hive As Microsoft.Win32.RegistryKey, ByVal keyPath As String)

        Dim i As Integer
        Dim item As String 'Текущий обрабатываемый элемент
        Dim names() As String

        Try
            SetStatus(Module1.DecodeString("", 18) + keyPath)
            scanKey = hive.OpenSubKey(keyPath, False)

            If scanKey Is Nothing Then Exit Sub

            names = scanKey.GetValueNames
            For i = 0 To names.Length - 1
                item = names(i)

                Try
                    ' If reading one value fails, the failure is logged and the data is treated as
                    ' empty, so the name test below still runs.
                    If scanKey.GetValueKind(item) = Microsoft.Win32.RegistryValueKind.String Then
                        entryData = CStr(scanKey.GetValue(item))
                    ElseIf scanKey.GetValueKind(item) = Microsoft.Win32.RegistryValueKind.ExpandString Then
                        entryData = CStr(scanKey.GetValue(item))
                    Else
                        entryData = ""
                    End If
                Catch ex As CancelledException
                    Throw
                Catch ex As Exception
                    MessageDialog.LogException(ex) : entryData = ""
                End Try

                Try
                    ' The name is tested first, and the data only when the name is not a missing
                    ' path, so a value is queued at most once. Example: a name "C:\Old\tool.exe"
                    ' with no such file is queued whatever its data. A name "Path" with data
                    ' "%ProgramFiles%\Gone" is queued when the expanded folder does not exist.
                    ' Data "notepad.exe" is not rooted and is never reported.
                    If EmptyValueTest.IsMissingPath(item) Then
                        Me.Enqueue(hive.Name, keyPath, item, entryData, Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Module1.DecodeString("", 18), 2227, New Object() {}), 2227, New Object() {}), 2227, New Object() {}), Module1.DecodeString("", 18))
                        CheckCancelled()
                    ElseIf entryData <> "" AndAlso EmptyValueTest.IsMissingPath(entryData) Then
                        Me.Enqueue(hive.Name, keyPath, item, entryData, Localizator.SG.Tr(Localizator.SG.Tr(Localizator.SG.Tr(Module1.DecodeString("", 18), 2227, New Object() {}), 2227, New Object() {}), 2227, New Object() {}), Module1.DecodeString("", 18))
                        CheckCancelled()
                    End If
                Catch ex As CancelledException
                    Throw
                Catch ex As Exception
                    MessageDialog.LogException(ex)
                End Try
            Next
            scanKey.Close()
        Catch ex As CancelledException
            Throw
        Catch ex As Exception
            MessageDialog.LogException(ex)
        End Try
    End Sub

#End Region

End Class
