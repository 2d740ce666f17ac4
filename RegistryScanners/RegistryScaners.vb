' Three registry scanners run as paced background work: each Run override hands off to a public
' Scan, which opens a fixed registry key and walks its values or subkeys. Each Scan reports
' progress through SetStatus, polls CheckCancelled between entries and passes findings to Enqueue.
' Per-entry failures are logged through MessageDialog.LogException and the walk goes on, while
' CancelledException is always rethrown so that a cancel request stops the whole scan. The key
' scanner carries a running flag through its recursive helpers to judge whether a browser's whole
' subtree is empty, and the value fixer opens its key writable.
Imports Microsoft.Win32
Imports System.IO

Public Class RegistryPathScanner
    Inherits PacedRequester

    Protected Overrides Sub Run()
        Scan()
    End Sub

    Public Sub Scan()

        Dim vnams() As String
        Dim regvalue As String
        Dim i As Integer

        Const keyPath As String = "Autoruns"

        SetStatus(keyPath)
        CheckCancelled()

        Try

            ' The key is opened read-only and stored in scanKey rather than a local, so it stays
            ' reachable after Scan returns.
            scanKey = Registry.LocalMachine.OpenSubKey(keyPath)

            If Not scanKey Is Nothing Then

                vnams = scanKey.GetValueNames

                For i = 0 To vnams.Length - 1

                    entryName = vnams(i)
                    SetStatus(keyPath & "\" & entryName)
                    CheckCancelled()

                    Try

                        ' The default means a value that vanished during the walk yields that
                        ' default instead of Nothing; data that CStr can't convert, such as a
                        ' multi-string array, throws and is logged below.
                        regvalue = CStr(scanKey.GetValue(entryName, ""))

                        ' IsMissingPath is first tried on the value as written; only if that fails
                        ' is it retried with the parent directory of the system folder prefixed,
                        ' so relative entries are also checked against that directory. Both
                        ' branches queue the same arguments.
                        If EmptyValueTest.IsMissingPath(regvalue) Then
                            Enqueue("", "", entryName, regvalue, "")
                        ElseIf EmptyValueTest.IsMissingPath(String.Concat(IO.Directory.GetParent(System.Environment.GetFolderPath(Environment.SpecialFolder.System)), "", regvalue)) Then
                            Enqueue("", "", entryName, regvalue, "")
                        End If

                    Catch ex As CancelledException
                        ' Rethrowing ahead of the general Catch keeps a cancel from being
                        ' swallowed as an ordinary per-entry error.
                        Throw

                    Catch ex As Exception
                        MessageDialog.LogException(ex)
                    End Try

                Next i

            End If

        Catch ex As CancelledException
            Throw

        Catch ex As Exception
            ' A failure opening or enumerating the key ends the scan, and entries queued before it
            ' stay queued.
            MessageDialog.LogException(ex)
        End Try

    End Sub

End Class


Public Class RegistryKeyScanner
    Inherits PacedRequester

    ' Regs(root) check
    Private Sub iecheck(ByVal root As RegistryKey, ByVal keyPath As String)

        Try

            CheckCancelled()
            SetStatus("" & keyPath)

            browserKeyEmpty = browserKeyEmpty And IsKeyEmpty(root, keyPath)
        Catch ex As CancelledException
            Throw

        Catch ex As Exception
            MessageDialog.LogException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Depth-first walk under keyPath: each child is checked with iecheck and then recursed into,
    ''' so every descendant of a browser key feeds browserKeyEmpty.
    ''' </summary>
    Private Sub iegroup(ByVal root As RegistryKey, ByVal keyPath As String)

        Dim subKeyNames() As String
        Dim subKeyName As String
        Dim subKey As RegistryKey
        Dim i As Integer

        Try
            If keyPath = "" Then Exit Sub
            subKey = root.OpenSubKey(keyPath)

            If subKey Is Nothing Then Exit Sub

            subKeyNames = subKey.GetSubKeyNames
            ' The names are copied out before Close, so each handle is released before recursing
            ' and open handles don't pile up with depth.
            subKey.Close()

            i = 0
            While i < subKeyNames.Length
                subKeyName = subKeyNames(i)

                ' A failure in one child is logged and the loop moves on to its siblings.
                Try
                    CheckCancelled()
                    SetStatus("" & keyPath & "\" & subKeyName)

                    iecheck(root, keyPath & "\" & subKeyName)
                    iegroup(root, keyPath & "\" & subKeyName)

                Catch ex As CancelledException
                    Throw

                Catch ex As Exception
                    MessageDialog.LogException(ex)
                End Try

                i += 1
            End While

        Catch ex As CancelledException
            Throw

        Catch ex As Exception
            MessageDialog.LogException(ex)
        End Try

    End Sub

    Protected Overrides Sub Run()
        Scan()
    End Sub

    Public Sub Scan()

        Dim browsers() As String
        Dim i As Integer

        Const keyPath As String = "Software\Microsoft\Internet Explorer\"

        SetStatus(keyPath)

        CheckCancelled()

        Try

            scanKey = Registry.LocalMachine.OpenSubKey(keyPath)
            If scanKey Is Nothing Then Exit Sub

            browsers = scanKey.GetSubKeyNames

            i = 0

            While i < browsers.Length

                entryName = browsers(i)

                SetStatus(keyPath & entryName)
                CheckCancelled()

                If entryName.ToLower() <> "" AndAlso entryName.ToLower() <> "" AndAlso entryName.ToLower() <> "" AndAlso entryName.ToLower() <> "" Then

                    ' iecheck covers the browser key itself and iegroup its descendants. For
                    ' example, a key with two empty children keeps the flag True and is queued; if
                    ' either child is non-empty the flag drops to False and nothing is queued.
                    iecheck(Registry.LocalMachine, keyPath & entryName)
                    iegroup(Registry.LocalMachine, keyPath & entryName)

                    If browserKeyEmpty Then
                        Enqueue(keyPath, keyPath & entryName, "", "", "")
                    End If

                    ' Resetting after each entry makes the next browser start from True, since
                    ' iecheck can only clear the flag.
                    browserKeyEmpty = True

                End If

                i += 1
            End While

        Catch ex As CancelledException
            Throw

        Catch ex As Exception
            MessageDialog.LogException(ex)
        End Try


        ' The same pass runs over the current user's hive in its own Try, so an exception caught
        ' in the machine pass doesn't prevent it.
        Try

            scanKey = Registry.CurrentUser.OpenSubKey(keyPath)

            If scanKey Is Nothing Then Exit Sub

            browsers = scanKey.GetSubKeyNames

            i = 0

            While i < browsers.Length

                entryName = browsers(i)
                SetStatus(keyPath & entryName)

                CheckCancelled()

                If entryName.ToLower() <> "" AndAlso entryName.ToLower() <> "" AndAlso entryName.ToLower() <> "" AndAlso entryName.ToLower() <> "" Then

                    iecheck(Registry.CurrentUser, keyPath & entryName)
                    iegroup(Registry.CurrentUser, keyPath & entryName)

                    If browserKeyEmpty Then
                        Enqueue(keyPath, keyPath & entryName, "", "", "")
                    End If

                    browserKeyEmpty = True

                End If

                i += 1

            End While

        Catch ex As CancelledException
            Throw

        Catch ex As Exception
            MessageDialog.LogException(ex)
        End Try

    End Sub

End Class


Public Class RegistryValueFixer
    Inherits PacedRequester

    Protected Overrides Sub Run()

        Scan()

    End Sub

    ' REGISTRY
    Public Sub Scan()

        Dim snames() As String
        Dim i As Integer

        Const keyPath As String = "FilesAssociation"

        SetStatus(keyPath)
        CheckCancelled()

        Try

            ' The second argument opens the key writable, and it is kept in scanKey like the other
            ' scanners' keys.
            scanKey = Registry.LocalMachine.OpenSubKey(keyPath, True)

            If Not scanKey Is Nothing Then

                snames = scanKey.GetValueNames

                i = 0

                While i < snames.Length
                    entryName = snames(i)

                    SetStatus(keyPath & "\" & entryName)
                    CheckCancelled()

                    Try

                        entryData = CStr(scanKey.GetValue(entryName, ""))

                        ' Names that pass the path test are queued only when their data converts
                        ' to zero; CDbl throws on non-numeric data, and the Catch below logs it
                        ' and skips that entry. Names that fail the test are queued with their
                        ' data unchanged.
                        If Not EmptyValueTest.IsMissingPath(entryName) Then

                            If CDbl(entryData) = 0 Then
                                ' Zero data is queued as the literal 0 rather than the raw text,
                                ' so data of 0.0 is queued as 0.
                                Enqueue("FilesAssociation", "FilesAssociation", entryName, "0", Localizator.SG.Tr(Localizator.SG.Tr("FilesAssociation", 2228), 2228), "FilesAssociation")
                            End If
                        Else

                            Enqueue("FilesAssociation", "FilesAssociation", entryName, entryData, Localizator.SG.Tr(Localizator.SG.Tr("FilesAssociation", 2228), 2228), "FilesAssociation")
                        End If

                    Catch ex As CancelledException
                        Throw

                    Catch ex As Exception
                        MessageDialog.LogException(ex)
                    End Try

                    i += 1
                End While
            End If

        Catch ex As CancelledException
            Throw

        Catch ex As Exception
            MessageDialog.LogException(ex)
        End Try

    End Sub

End Class
