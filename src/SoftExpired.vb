Imports Microsoft.Win32

''' <summary>
''' The trial: it lasts 30 days from the program's first start, whose date is recorded under the
''' program's own key in the current user's registry.
''' </summary>
Public Class SoftExpired
    Private Const TrialDays As Integer = 30
    Private Const KeyName As String = "Software\JunkCleaner"

    Public Shared Function IsExpired() As Boolean
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(KeyName)
            If key.GetValue("FirstStart") Is Nothing Then
                key.SetValue("FirstStart", Now.Ticks, RegistryValueKind.QWord)
            End If
            Return Now > New Date(CLng(key.GetValue("FirstStart"))).AddDays(TrialDays)
        End Using
    End Function
End Class
