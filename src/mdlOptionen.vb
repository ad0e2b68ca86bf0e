Module mdlOptionen

#Region "Optionen lesen/schreiben"
    ''' <summary>
    ''' strDefault must convert with CBool, for example "True", "False" or "0". It is stored before
    ''' the conversion, and later calls convert the stored text.
    ''' </summary>
    Public Function OptionLesen(ByVal strOption As String, ByVal strDefault As String) As Boolean
        Dim objRegistry As Microsoft.Win32.RegistryKey = Nothing
        ' The same path is repeated in all three functions so every option shares one key. It
        ' matches the location where VB's SaveSetting stores settings.
        Const KeyName = "Software\VB and VBA Program Settings\Team-Braritor-Tools\TM RebuildDatabase"
        Try
            ' The key is opened writable (True) because a missing value is written back with
            ' SetValue.
            objRegistry = My.Computer.Registry.CurrentUser.OpenSubKey(KeyName, True)
            If objRegistry Is Nothing Then
                ' Schlüssel exisitert nicht, anlegen und öffnen
                My.Computer.Registry.CurrentUser.CreateSubKey(KeyName).Close()
                ' The key is reopened so that objRegistry holds a writable handle, since
                ' CreateSubKey's handle is closed at once.
                objRegistry = My.Computer.Registry.CurrentUser.OpenSubKey(KeyName, True)
            End If
            ' Wert aus Registrierung holen
            If objRegistry.GetValue(strOption) Is Nothing Then
                ' Wert existiert noch nicht, anlegen und Standardwert zuweisen
                objRegistry.SetValue(strOption, strDefault)
                ' Standardwert als Ergebnis zurückgeben
                OptionLesen = CBool(strDefault)
            Else
                ' Wert als Ergebnis zurückgeben
                OptionLesen = CBool(objRegistry.GetValue(strOption).ToString)
            End If
        Catch ex As Exception
            ' A bare Throw keeps the original stack trace.
            Throw   ' Fehler nach außen weiterreichen
        Finally
            objRegistry.Close()
        End Try
    End Function 'OptionLesen(strOption As String, strDefault As String) As Boolean

    ''' <summary>
    ''' CInt rounds to the nearest even number, so "2.5" gives 2 and "3.5" gives 4. Text like "abc"
    ''' throws to the caller.
    ''' </summary>
    Public Function intOptionLesen(ByVal strOption As String, ByVal strDefault As String) As Integer
        Dim objRegistry As Microsoft.Win32.RegistryKey = Nothing
        Const KeyName = "Software\VB and VBA Program Settings\Team-Braritor-Tools\TM RebuildDatabase"
        Try
            objRegistry = My.Computer.Registry.CurrentUser.OpenSubKey(KeyName, True)
            If objRegistry Is Nothing Then
                ' Schlüssel exisitert nicht, anlegen und öffnen
                My.Computer.Registry.CurrentUser.CreateSubKey(KeyName).Close()
                objRegistry = My.Computer.Registry.CurrentUser.OpenSubKey(KeyName, True)
            End If
            ' Wert aus Registrierung holen
            If objRegistry.GetValue(strOption) Is Nothing Then
                ' Wert existiert noch nicht, anlegen und Standardwert zuweisen
                objRegistry.SetValue(strOption, strDefault)
                ' Standardwert als Ergebnis zurückgeben
                intOptionLesen = CInt(strDefault)
            Else
                ' Wert als Ergebnis zurückgeben
                intOptionLesen = CInt(objRegistry.GetValue(strOption).ToString)
            End If
        Catch ex As Exception
            Throw   ' Fehler nach außen weiterreichen
        Finally
            objRegistry.Close()
        End Try
    End Function 'intOptionLesen(strOption As String, strDefault As String) As integer

    ''' <summary>
    ''' Stored text is returned unchanged, and a non-string registry value is returned through
    ''' ToString.
    ''' </summary>
    Public Function strOptionLesen(ByVal strOption As String, ByVal strDefault As String) As String
        Dim objRegistry As Microsoft.Win32.RegistryKey = Nothing
        Const KeyName = "Software\VB and VBA Program Settings\Team-Braritor-Tools\TM RebuildDatabase"
        Try
            objRegistry = My.Computer.Registry.CurrentUser.OpenSubKey(KeyName, True)
            If objRegistry Is Nothing Then
                ' Schlüssel exisitert nicht, anlegen und öffnen
                My.Computer.Registry.CurrentUser.CreateSubKey(KeyName).Close()
                objRegistry = My.Computer.Registry.CurrentUser.OpenSubKey(KeyName, True)
            End If
            ' Wert aus Registrierung holen
            If objRegistry.GetValue(strOption) Is Nothing Then
                ' Wert existiert noch nicht, anlegen und Standardwert zuweisen
                objRegistry.SetValue(strOption, strDefault)
                ' Standardwert als Ergebnis zurückgeben
                strOptionLesen = strDefault
            Else
                ' Wert als Ergebnis zurückgeben
                strOptionLesen = objRegistry.GetValue(strOption).ToString
            End If
        Catch ex As Exception
            Throw   ' Fehler nach außen weiterreichen
        Finally
            objRegistry.Close()
        End Try
    End Function 'strOptionLesen(strOption As String, strDefault As String) As string


#End Region

End Module
