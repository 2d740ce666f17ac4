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

            ag = Registry.LocalMachine.OpenSubKey(typ)

            If Not ag Is Nothing Then

                vnams = ag.GetValueNames

                For i = 0 To vnams.Length - 1

                    ae = vnams(i)
                    SetStatus(typ & "\" & ae)
                    CheckCancelled()

                    Try

                        regvalue = CStr(ag.GetValue(ae, ""))

                        If EmptyValueTest.IsMissingPath(regvalue) Then
                            Enqueue("", "", ae, regvalue, "")
                        ElseIf EmptyValueTest.IsMissingPath(String.Concat(IO.Directory.GetParent(System.Environment.GetFolderPath(Environment.SpecialFolder.System)), "", regvalue)) Then
                            Enqueue("", "", ae, regvalue, "")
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

            be = be And IsKeyEmpty(k, n)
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

            ag = Registry.LocalMachine.OpenSubKey(typ)
            If ag Is Nothing Then Exit Sub

            browsers = ag.GetSubKeyNames

            i = 0

            While i < browsers.Length

                ae = browsers(i)

                SetStatus(typ & ae)
                CheckCancelled()

                If ae.ToLower() <> "" AndAlso ae.ToLower() <> "" AndAlso ae.ToLower() <> "" AndAlso ae.ToLower() <> "" Then

                    iecheck(Registry.LocalMachine, typ & ae)
                    iegroup(Registry.LocalMachine, typ & ae)

                    If be Then
                        Enqueue(typ, typ & ae, "", "", "")
                    End If

                    be = True

                End If

                i += 1
            End While

        Catch u As CancelledException
            Throw

        Catch ex1 As Exception
            MessageDialog.LogException(ex1)
        End Try


        Try

            ag = Registry.CurrentUser.OpenSubKey(typ)

            If ag Is Nothing Then Exit Sub

            browsers = ag.GetSubKeyNames

            i = 0

            While i < browsers.Length

                ae = browsers(i)
                SetStatus(typ & ae)

                CheckCancelled()

                If ae.ToLower() <> "" AndAlso ae.ToLower() <> "" AndAlso ae.ToLower() <> "" AndAlso ae.ToLower() <> "" Then

                    iecheck(Registry.CurrentUser, typ & ae)
                    iegroup(Registry.CurrentUser, typ & ae)

                    If be Then
                        Enqueue(typ, typ & ae, "", "", "")
                    End If

                    be = True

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

            ag = Registry.LocalMachine.OpenSubKey(typ, True)

            If Not ag Is Nothing Then

                snames = ag.GetValueNames

                i = 0

                While i < snames.Length
                    ae = snames(i)

                    SetStatus(typ & "\" & ae)
                    CheckCancelled()

                    Try

                        af = CStr(ag.GetValue(ae, ""))

                        If Not EmptyValueTest.IsMissingPath(ae) Then

                            If CDbl(af) = 0 Then
                                Enqueue("FilesAssociation", "FilesAssociation", ae, CStr(0), Localizator.SG.Tr(Localizator.SG.Tr("FilesAssociation", 2228), 2228), "FilesAssociation")
                            End If
                        Else

                            Enqueue("FilesAssociation", "FilesAssociation", ae, af, Localizator.SG.Tr(Localizator.SG.Tr("FilesAssociation", 2228), 2228), "FilesAssociation")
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
