Imports Microsoft.Win32

''' <summary>
''' レジストリの読み書き。失敗したときは Nothing（書き込みは False）を返す
''' </summary>
Module ModRegistry
    ' 1 ClassesRoot, 2 CurrentUser, 3 LocalMachine, 4 Users, 5 CurrentConfig
    Public Function GetKey(ByVal n As Integer) As RegistryKey
        ' Any number outside 1..5 gives Nothing. Passing that to the other helpers makes their
        ' call throw inside the Try, so they too return Nothing or False.
        Select Case n
            Case 1 : Return Registry.ClassesRoot
            Case 2 : Return Registry.CurrentUser
            Case 3 : Return Registry.LocalMachine
            Case 4 : Return Registry.Users
            Case 5 : Return Registry.CurrentConfig
        End Select
        Return Nothing
    End Function

    ' サブキーを開く（書き込み可）
    Public Function OpenSKey(ByVal key As RegistryKey, ByVal path As String) As RegistryKey
        Try
            ' Nothing comes back both when the subkey is missing and when it cannot be opened for
            ' writing, so the two cases cannot be told apart here.
            Return key.OpenSubKey(path, True)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ' サブキーを作る（あれば開く）
    Public Function CreateSKey(ByVal key As RegistryKey, ByVal name As String) As RegistryKey
        Try
            ' None of these helpers closes a key it returns; the caller must close it.
            Return key.CreateSubKey(name)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Function GetRegistry(ByVal key As RegistryKey, ByVal name As String) As Object
        Try
            ' A missing value also gives Nothing.
            Return key.GetValue(name)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Function SetRegistry(ByVal key As RegistryKey, ByVal name As String, ByVal value As Object) As Boolean
        Try
            key.SetValue(name, value)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Module
