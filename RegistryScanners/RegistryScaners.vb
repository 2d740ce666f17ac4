Imports Microsoft.Win32
Imports System.IO

Public Class RegistryPathScanner
    Inherits PacedRequester

    Protected Overrides Sub Title()
        IsEnabled()
    End Sub

    Public Sub IsEnabled()

        Dim vnams() As String
        Dim regvalue As String
        Dim i As Integer

        Const typ As String = "Autoruns"

        SetStatus(typ)
        CheckCancelled()

        Try

            scanKey = Registry.LocalMachine.OpenSubKey(typ)

            If Not scanKey Is Nothing Then

                vnams = scanKey.GetValueNames

                For i = 0 To vnams.Length - 1

                    entryName = vnams(i)
                    SetStatus(typ & "\" & entryName)
                    CheckCancelled()

                    Try

                        regvalue = CStr(scanKey.GetValue(entryName, ""))

                        If EmptyValueTest.IsMissingPath(regvalue) Then
                            Enqueue("", "", entryName, regvalue, "")
                        ElseIf EmptyValueTest.IsMissingPath(String.Concat(IO.Directory.GetParent(System.Environment.GetFolderPath(Environment.SpecialFolder.System)), "", regvalue)) Then
                            Enqueue("", "", entryName, regvalue, "")
                        End If

                    Catch ex As CancelledException
                        Throw

                    Catch ex As Exception
                        MessageDialog.LogException(ex)
                    End Try

                Next i

            End If

        Catch ex As CancelledException
            Throw

        Catch ex As Exception
            MessageDialog.LogException(ex)
        End Try

    End Sub

End Class


Public Class RegistryKeyScanner
    Inherits PacedRequester

    ' Regs(k) check
    Private Sub iecheck(ByVal k As RegistryKey, ByVal n As String)

        Try

            CheckCancelled()
            SetStatus("" & n)

            browserKeyEmpty = browserKeyEmpty And IsKeyEmpty(k, n)
        Catch ex As CancelledException
            Throw

        Catch ex As Exception
            MessageDialog.LogException(ex)
        End Try

    End Sub

    Private Sub iegroup(ByVal k As RegistryKey, ByVal n As String)

        Dim sb() As String
        Dim mem As String
        Dim nnn As RegistryKey
        Dim i As Integer

        Try
            If n = "" Then Exit Sub
            nnn = k.OpenSubKey(n)

            If nnn Is Nothing Then Exit Sub

            sb = nnn.GetSubKeyNames
            nnn.Close()

            i = 0
            While i < sb.Length
                mem = sb(i)

                Try
                    CheckCancelled()
                    SetStatus("" & n & "\" & mem)

                    iecheck(k, n & "\" & mem)
                    iegroup(k, n & "\" & mem)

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

    Protected Overrides Sub Title()
        IsEnabled()
    End Sub

    Public Sub IsEnabled()

        Dim browsers() As String
        Dim i As Integer

        Const typ As String = "Software\Microsoft\Internet Explorer\"

        SetStatus(typ)

        CheckCancelled()

        Try

            scanKey = Registry.LocalMachine.OpenSubKey(typ)
            If scanKey Is Nothing Then Exit Sub

            browsers = scanKey.GetSubKeyNames

            i = 0

            While i < browsers.Length

                entryName = browsers(i)

                SetStatus(typ & entryName)
                CheckCancelled()

                If entryName.ToLower() <> "" AndAlso entryName.ToLower() <> "" AndAlso entryName.ToLower() <> "" AndAlso entryName.ToLower() <> "" Then

                    iecheck(Registry.LocalMachine, typ & entryName)
                    iegroup(Registry.LocalMachine, typ & entryName)

                    If browserKeyEmpty Then
                        Enqueue(typ, typ & entryName, "", "", "")
                    End If

                    browserKeyEmpty = True

                End If

                i += 1
            End While

        Catch u As CancelledException
            Throw

        Catch ex1 As Exception
            MessageDialog.LogException(ex1)
        End Try


        Try

            scanKey = Registry.CurrentUser.OpenSubKey(typ)

            If scanKey Is Nothing Then Exit Sub

            browsers = scanKey.GetSubKeyNames

            i = 0

            While i < browsers.Length

                entryName = browsers(i)
                SetStatus(typ & entryName)

                CheckCancelled()

                If entryName.ToLower() <> "" AndAlso entryName.ToLower() <> "" AndAlso entryName.ToLower() <> "" AndAlso entryName.ToLower() <> "" Then

                    iecheck(Registry.CurrentUser, typ & entryName)
                    iegroup(Registry.CurrentUser, typ & entryName)

                    If browserKeyEmpty Then
                        Enqueue(typ, typ & entryName, "", "", "")
                    End If

                    browserKeyEmpty = True

                End If

                i += 1

            End While

        Catch u As CancelledException
            Throw

        Catch ex2 As Exception
            MessageDialog.LogException(ex2)
        End Try

    End Sub

End Class


Public Class RegistryValueFixer
    Inherits PacedRequester

    Protected Overrides Sub Title()

        IsEnabled()

    End Sub

    ' REGISTRY
    Public Sub IsEnabled()

        Dim snames() As String
        Dim i As Integer

        Const typ As String = "FilesAssociation"

        SetStatus(typ)
        CheckCancelled()

        Try

            scanKey = Registry.LocalMachine.OpenSubKey(typ, True)

            If Not scanKey Is Nothing Then

                snames = scanKey.GetValueNames

                i = 0

                While i < snames.Length
                    entryName = snames(i)

                    SetStatus(typ & "\" & entryName)
                    CheckCancelled()

                    Try

                        entryData = CStr(scanKey.GetValue(entryName, ""))

                        If Not EmptyValueTest.IsMissingPath(entryName) Then

                            If CDbl(entryData) = 0 Then
                                Enqueue("FilesAssociation", "FilesAssociation", entryName, CStr(0), Localizator.SG.Tr(Localizator.SG.Tr("FilesAssociation", 2228), 2228), "FilesAssociation")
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
