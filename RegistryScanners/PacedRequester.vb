' Base for scanners that report registry findings as PageEntry progress items, with a per-instance
' cap on how many findings one run may queue. Derived code inspects keys with IsKeyEmpty and
' HasEmptyValue. Both take one lock shared by all instances, and both log any error other than
' cancellation instead of passing it on. Each finding goes through Enqueue, which counts calls
' against Delay and, once past it, ends the run by throwing a CancelledException marked as
' completed. Findings not on the exclusion list are marked Notified and reported.
Imports Microsoft.Win32

Public MustInherit Class PacedRequester
    Inherits AsyncJob(Of PageEntry)

    Dim delayRandom As Random
    Dim requestCount As Integer
    Dim delayValue As Integer

    Protected scanKey As RegistryKey, entryName As String, entryData As String
    Protected browserKeyEmpty As Boolean = True, keyTreeEmpty As Boolean = True

    ''' <summary>
    ''' Picked lazily, once per instance, in the range 20 to 44, since Next(25) yields 0 to 24. The
    ''' result is never zero, so after the first read it never changes.
    ''' </summary>
    Public ReadOnly Property Delay As Integer
        Get
            If delayValue = 0 Then
                delayValue = 20 + delayRandom.Next(25)
            End If
            Return delayValue
        End Get
    End Property

    Protected Function IsKeyEmpty(ByVal parentKey As RegistryKey, ByVal subKeyName As String) As Boolean
        ' Locking on the type object makes checks from every PacedRequester instance run one at a
        ' time.
        SyncLock GetType(PacedRequester)
            Try
                Using key As RegistryKey = parentKey.OpenSubKey(subKeyName, False)


                    ' A missing subkey counts as not empty. A key with two or more values, or with
                    ' a default value set, falls through to the final False.
                    If Not (key Is Nothing) Then
                        If key.ValueCount < 2 Then
                            If key.GetValue("", Nothing) Is Nothing Then
                                Dim names As String()
                                names = key.GetValueNames

                                Dim index As Integer = 0
                                Do While index < names.Length
                                    ' Any named value makes the key non-empty, so only a key with
                                    ' no named values reaches True; subkeys are not checked.
                                    If Not (names(index) = "") Then
                                        Return False
                                    End If

                                    index += 1
                                Loop

                                Return True
                            End If
                        End If
                    Else
                        Return False
                    End If
                End Using

            Catch ex As CancelledException
                ' Cancellation is rethrown so the job can stop; every other error is logged and
                ' the method reports False.
                Throw
            Catch ex As Exception
                MessageDialog.LogException(ex)
            End Try
        End SyncLock
        Return False
    End Function

    Protected Function HasEmptyValue(ByVal parentKey As RegistryKey, ByVal subKeyName As String) As Boolean
        SyncLock GetType(PacedRequester)
            Try

                Using key As RegistryKey = parentKey.OpenSubKey(subKeyName, False)

                    If Not (key Is Nothing) Then
                        ' Unlike IsKeyEmpty, a key with subkeys never qualifies, and a missing key
                        ' also ends in False.
                        If key.SubKeyCount = 0 Then
                            If (key.ValueCount >= 2) Then
                                Return False
                            End If

                            ' The default value may be absent or an empty string but nothing else.
                            ' For example, a leaf key whose only value is an empty default returns
                            ' True, while a default of abc returns False.
                            If Not (key.GetValue("", "") = "") Then
                                Return False
                            End If

                            Dim names As String()
                            names = key.GetValueNames

                            Dim index As Integer = 0
                            Do While index < names.Length
                                If Not (names(index) = "") Then
                                    Return False
                                End If

                                index += 1
                            Loop

                            Return True
                        End If
                    End If
                End Using

            Catch ex As CancelledException
                Throw
            Catch ex As Exception
                MessageDialog.LogException(ex)
            End Try
        End SyncLock
        Return False
    End Function

    Protected Sub Enqueue(ByVal sourceText As String, ByVal targetText As String, ByVal categoryText As String, ByVal captionText As String, ByVal labelText As String)
        Enqueue(sourceText, targetText, categoryText, captionText, labelText, Nothing)
    End Sub

    Protected Sub Enqueue(ByVal sourceText As String, ByVal targetText As String, ByVal categoryText As String, ByVal captionText As String, ByVal labelText As String, ByVal extraText As String)
        ' Counts every call, including those for excluded entries. With Delay 30, calls 1 to 30
        ' proceed, and call 31 resets the count and throws before building its entry.
        requestCount += 1

        If requestCount > Delay Then
            requestCount = 0
            Dim cancelled As New CancelledException
            ' The counter was reset before the throw, so a later run on this instance starts from
            ' zero against the same Delay.
            cancelled.SetCompleted(True)
            Throw cancelled
        End If

        Dim entry As New PageEntry(sourceText, targetText, categoryText, captionText, labelText, extraText)
        ' Excluded source and target pairs are dropped without notice; reported entries carry
        ' Notified set to True.
        If Not ExclusionList.IsExcluded(sourceText, targetText) Then
            entry.Notified = True
            Me.ReportProgress(entry)
        End If
    End Sub

    Protected Sub New()
        ' Seeded from the millisecond of the current time, so instances created in the same
        ' millisecond get the same Delay.
        delayRandom = New Random(Date.Now.Millisecond)
    End Sub
End Class
